Imports System.Text
Imports RESTRunPro

''' <summary>
''' リクエストの送信（同期・非同期）、中止、エラー
''' </summary>
Public Class RequestTests
    Inherits UiTest

    <Fact>
    Public Sub StartSendsGetFromSetupWithoutFile()
        ' Disposing the server closes its listener, which ends its serving loop.
        Using srv As New TestServer
            srv.Reply = Encoding.ASCII.GetBytes("hello")
            Dim f = StartMain()
            f.txtUrl.Text = srv.Url
            f.cmbMethod.SelectedItem = "GET"
            ' The response is checked right after the click. With no file loaded, the request has
            ' finished before PerformClick returns.
            f.btnStart.PerformClick()
            Assert.Equal("GET", srv.Method)
            Assert.Equal("hello", f.txtResponse.Text)
            Assert.Contains("Finished!", f.tsStatusMessage.Text)
        End Using
    End Sub

    <Fact>
    Public Sub StopCancelsRunningAsyncRequest()
        Using srv As New TestServer
            ' A five-second delay keeps the request in flight long enough to press Stop.
            srv.Delay = 5000
            ' ASYNC in the file makes Start return at once, with the configuration group disabled
            ' until the request ends.
            Dim f = StartMain(WriteConf("<Url>" & srv.Url & "</Url><Method>GET</Method><Mode>ASYNC</Mode>"))
            f.btnStart.PerformClick()
            Assert.False(f.grpConfiguration.Enabled)
            ' Method is set only once the server has read the request, so Stop is pressed while
            ' the request is actually pending.
            WaitFor(Function() srv.Method IsNot Nothing)
            f.btnStop.PerformClick()
            ' The Start button being enabled again marks the end of the cancelled request.
            WaitFor(Function() f.btnStart.Enabled)
            Assert.EndsWith("Cancelled!", f.tsStatusMessage.Text)
            Assert.Equal({"リクエストが中止されました！"}, Messages)
            Assert.True(f.grpConfiguration.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub GetSendsListAndTypedHeadersAndDecodesByCharset()
        Using srv As New TestServer
            srv.ContentType = "text/plain; charset=utf-8"
            srv.Reply = Encoding.UTF8.GetBytes("こんにちは")
            Dim f = StartMain()
            f.txtUrl.Text = srv.Url
            f.cmbMethod.SelectedItem = "GET"
            For i = 0 To f.lstHeaders.Items.Count - 1
                f.lstHeaders.SetSelected(i, True)
            Next
            ' 入力した行は LF（Mono）、読み込んだ行は CR LF で区切られる
            f.txtHeaders.Text = "X-One:1" & vbLf & "X-Url: http://h:1/" & vbCrLf & "X-Two: 2"
            f.btnStart.PerformClick()
            ' Accept-Language comes from one of the list entries selected above, which are read
            ' from the headers environment file.
            Assert.Equal("ja", srv.Headers("Accept-Language"))
            Assert.Equal("1", srv.Headers("X-One"))
            Assert.Equal("http://h:1/", srv.Headers("X-Url"))
            Assert.Equal("2", srv.Headers("X-Two"))
            Assert.Equal("こんにちは", f.txtResponse.Text)
            Assert.Contains("Finished!", f.tsStatusMessage.Text)
            ' charset がなければ Shift_JIS、EUC-JP は EUC-JP で読む
            For Each cs In {"", "; charset=EUC-JP"}
                ' The same server is reused. Serve reads Reply and ContentType on every request,
                ' so changing them affects only the next click.
                Dim enc = Encoding.GetEncoding(If(cs = "", "shift_jis", "euc-jp"))
                srv.ContentType = "text/plain" & cs
                srv.Reply = enc.GetBytes("日本語")
                f.btnStart.PerformClick()
                Assert.Equal("日本語", f.txtResponse.Text)
            Next
        End Using
    End Sub

    <Fact>
    Public Sub FileWithTypedHeadersIsSentAsLoaded()
        Using srv As New TestServer
            Dim f = StartMain(WriteConf("<Url>" & srv.Url & "</Url><Method>GET</Method><Header>X-Test: one</Header><Header>X-Other: two</Header>"))
            f.btnStart.PerformClick()
            Assert.Empty(Messages)
            ' Each Header element in the file is sent as its own header.
            Assert.Equal({"one", "two"}, {srv.Headers("X-Test"), srv.Headers("X-Other")})
        End Using
    End Sub

    <Fact>
    Public Sub PostSendsGridRowsAsShiftJisUrlEncodedPairs()
        Using srv As New TestServer
            Dim f = StartMain()
            f.txtUrl.Text = srv.Url
            f.cmbMethod.SelectedItem = "POST"
            ' The space tests form encoding to a plus sign. The second row tests multibyte text,
            ' which is percent-encoded from its Shift_JIS bytes.
            f.dgvData.Rows.Add("a b", "1")
            f.dgvData.Rows.Add("名前", "値")
            f.btnStart.PerformClick()
            Assert.Equal("POST", srv.Method)
            ' URL encoding leaves only ASCII bytes, so the body is compared as ASCII text.
            Assert.Equal("a+b=1&%96%bc%91O=%92l", Encoding.ASCII.GetString(srv.Body))
            Assert.Equal("OK", f.txtResponse.Text)
            ' 行がなければ本文は空
            f.dgvData.Rows.Clear()
            ' With no rows, the request carries an empty body, which Serve records as an empty
            ' array.
            f.btnStart.PerformClick()
            Assert.Empty(srv.Body)
        End Using
    End Sub

    <Fact>
    Public Sub AsyncRequestsShowResponseAndEnableScreen()
        Using srv As New TestServer
            ' A short delay lets the test see Start disabled right after the click.
            srv.Delay = 300
            Dim f = StartMain(WriteConf("<Url>" & srv.Url & "</Url><Method>GET</Method><Mode>ASYNC</Mode>"))
            ' HttpMethods.xml に書き足したメソッドも送られる
            f.cmbMethod.Items.Add("PUT")
            For Each m In {"GET", "POST", "PUT"}
                f.cmbMethod.SelectedItem = m
                srv.Reply = Encoding.ASCII.GetBytes(m)
                f.btnStart.PerformClick()
                Assert.False(f.btnStart.Enabled)
                ' WaitFor keeps processing window messages, so the form can finish the request
                ' while the test waits.
                WaitFor(Function() f.btnStart.Enabled)
                Assert.Equal(m, srv.Method)
                Assert.Equal(m, f.txtResponse.Text)
                Assert.True(f.grpConfiguration.Enabled)
                Assert.Contains("Finished!", f.tsStatusMessage.Text)
            Next
        End Using
    End Sub

    <Fact>
    Public Sub RequestErrorsGiveTheirMessageAndLeaveScreenUsable()
        Dim f = StartMain()
        ' Five failures follow in turn: empty URL, empty method, a header without a colon, a 404,
        ' and a refused connection. Each must give one message.
        f.btnStart.PerformClick()
        ' A non-empty URL is needed to reach the method check. The request is never sent, because
        ' no method is selected.
        f.txtUrl.Text = "http://127.0.0.1:1/"
        f.btnStart.PerformClick()
        f.cmbMethod.SelectedItem = "GET"
        ' A header line with no colon fails the format check before anything is sent.
        f.txtHeaders.Text = "X-One 1"
        f.btnStart.PerformClick()
        f.txtHeaders.Text = ""
        Using srv As New TestServer
            ' The 404 reply gives the general error message, which includes the status description
            ' "Not Found".
            srv.Status = 404
            f.txtUrl.Text = srv.Url
            f.btnStart.PerformClick()
        End Using
        ' Binding port 0 and stopping at once yields a loopback port with no listener, so the
        ' connection is refused.
        Dim closed As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        closed.Start()
        f.txtUrl.Text = "http://127.0.0.1:" & CType(closed.LocalEndpoint, Net.IPEndPoint).Port & "/"
        closed.Stop()
        f.btnStart.PerformClick()
        Assert.Equal({"URLを指定してください！", "メソッドを指定してください！", "Headerの書式が正しくありません！"}, Messages.Take(3))
        Assert.StartsWith("エラーが発生しました！", Messages(3))
        Assert.Contains("Not Found", Messages(3))
        Assert.StartsWith("サーバーにアクセスできません！", Messages(4))
        ' Exactly five messages appear, and the screen stays usable after the last error.
        Assert.Equal(5, Messages.Count)
        Assert.True(f.btnStart.Enabled AndAlso f.grpConfiguration.Enabled)
    End Sub
End Class
