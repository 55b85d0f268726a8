Imports RESTRunPro

''' <summary>
''' 設定ファイルと、次回起動時の再オープン
''' </summary>
Public Class ConfigurationTests
    Inherits UiTest

    <Fact>
    Public Sub FileOpenAtExitIsLoadedAtNextStart()
        Dim path = WriteConf("<Url>http://127.0.0.1/x</Url><Method>POST</Method>")
        Dim f = StartMain()
        Files.Enqueue(path)
        f.btnFileOpen.PerformClick()
        Invoke(f, "SaveSettings")
        f = StartMain(Nothing)
        Assert.Equal(path, f.lblConfFile.Text)
        Assert.Equal("http://127.0.0.1/x", f.txtUrl.Text)
        ' 保存されていない（新規）で終わった次の起動は、空の設定で開く
        f.btnFileNew.PerformClick()
        Invoke(f, "SaveSettings")
        f = StartMain(Nothing)
        Assert.Equal("（新規）", f.lblConfFile.Text)
        Assert.Empty(Messages)
    End Sub
End Class
