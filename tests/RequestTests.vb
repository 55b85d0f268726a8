Imports System.Text
Imports RESTRunPro

''' <summary>
''' リクエストの送信（同期・非同期）、中止、エラー
''' </summary>
Public Class RequestTests
    Inherits UiTest

    <Fact>
    Public Sub StartSendsGetFromSetupWithoutFile()
        Using srv As New TestServer
            srv.Reply = Encoding.ASCII.GetBytes("hello")
            Dim f = StartMain()
            f.txtUrl.Text = srv.Url
            f.cmbMethod.SelectedItem = "GET"
            f.btnStart.PerformClick()
            Assert.Equal("GET", srv.Method)
            Assert.Equal("hello", f.txtResponse.Text)
            Assert.Contains("Finished!", f.tsStatusMessage.Text)
        End Using
    End Sub

    <Fact>
    Public Sub StopCancelsRunningAsyncRequest()
        Using srv As New TestServer
            srv.Delay = 5000
            Dim f = StartMain(WriteConf("<Url>" & srv.Url & "</Url><Method>GET</Method><Mode>ASYNC</Mode>"))
            f.btnStart.PerformClick()
            Assert.False(f.grpConfiguration.Enabled)
            WaitFor(Function() srv.Method IsNot Nothing)
            f.btnStop.PerformClick()
            WaitFor(Function() f.btnStart.Enabled)
            Assert.EndsWith("Cancelled!", f.tsStatusMessage.Text)
            Assert.Equal({"リクエストが中止されました！"}, Messages)
            Assert.True(f.grpConfiguration.Enabled)
        End Using
    End Sub
End Class
