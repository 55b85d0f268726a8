Imports RESTRunPro

''' <summary>
''' 設定ファイルと、次回起動時の再オープン
''' </summary>
Public Class ConfigurationTests
    Inherits UiTest

    <Fact>
    Public Sub FileOpenAtExitIsLoadedAtNextStart()
        ' The file has two Data rows under POST. The open dialog is answered with the path queued
        ' in Files.
        Dim path = WriteConf("<Url>http://127.0.0.1/x</Url><Method>POST</Method><Data Name=""a"">1</Data><Data Name=""b"">2</Data>")
        Dim f = StartMain()
        Files.Enqueue(path)
        f.btnFileOpen.PerformClick()
        ' SaveSettings is private and records which file to reopen. It is called by reflection
        ' because closing the form would show the save prompt and end the process.
        Invoke(f, "SaveSettings")
        ' Nothing leaves CONFFILE as SaveSettings stored it, so the new frmMain must find and load
        ' the file by itself.
        f = StartMain(Nothing)
        Assert.Equal(path, f.lblConfFile.Text)
        Assert.Equal("http://127.0.0.1/x", f.txtUrl.Text)
        ' POST の Post Data は表示され、上書き保存しても Data 行が残る
        Assert.True(f.dgvData.Visible AndAlso f.lblData.Visible)
        ' Overwriting the same file after a change checks that Save keeps the Data rows as well as
        ' the new Url.
        f.txtUrl.Text = "http://127.0.0.1/y"
        f.btnFileSave.PerformClick()
        Dim doc = XDocument.Load(path)
        Assert.Equal("http://127.0.0.1/y", doc.Root.Element("Url").Value)
        ' The Data elements are compared as Name=value strings in document order.
        Assert.Equal({"a=1", "b=2"}, doc.Root.Elements("Data").Select(Function(d) d.@Name & "=" & d.Value))
        ' 保存されていない（新規）で終わった次の起動は、空の設定で開く
        f.btnFileNew.PerformClick()
        ' After New, SaveSettings should store no file, so the next start shows the
        ' new-configuration label and asks nothing.
        Invoke(f, "SaveSettings")
        f = StartMain(Nothing)
        Assert.Equal("（新規）", f.lblConfFile.Text)
        Assert.Empty(Messages)
    End Sub

    <Fact>
    Public Sub SavedFileLoadsBackIntoFreshSetup()
        Dim path = NewPath()
        Dim f = StartMain()
        f.txtUrl.Text = "http://127.0.0.1/a"
        f.cmbMethod.SelectedItem = "POST"
        ' Item 1 is whatever the headers environment file lists second. After reopening, exactly
        ' that item must be the only one selected.
        f.lstHeaders.SetSelected(1, True)
        f.txtHeaders.Text = "X-One: 1"
        f.dgvData.Rows.Add("n", "v")
        Files.Enqueue(path)
        ' Save As takes its path from Files and makes it the current file. The plain Save below
        ' then writes there with no dialog, because Files is empty by then.
        f.btnFileSaveAs.PerformClick()
        Assert.Equal(path, f.lblConfFile.Text)
        f.txtUrl.Text = "http://127.0.0.1/b"
        f.btnFileSave.PerformClick()
        ' A fresh frmMain with an empty CONFFILE opens with a new configuration, so the values
        ' checked below can only come from the file.
        f = StartMain()
        Files.Enqueue(path)
        f.btnFileOpen.PerformClick()
        Assert.Equal("http://127.0.0.1/b", f.txtUrl.Text)
        Assert.Equal("POST", f.cmbMethod.Text)
        Assert.Equal({f.lstHeaders.Items(1)}, f.lstHeaders.SelectedItems.Cast(Of Object))
        Assert.Equal("X-One: 1", f.txtHeaders.Text)
        Assert.Equal({"n", "v"}, {f.dgvData.Item(0, 0).Value, f.dgvData.Item(1, 0).Value})
        Assert.Equal(2, f.dgvData.RowCount)
        Assert.Empty(Messages)
    End Sub

    <Fact>
    Public Sub FileWithoutHttpRootOrUrlOrBrokenIsRefused()
        Dim f = StartMain()
        Dim other = NewPath()
        ' This is well-formed XML with a valid Url, but its root is not Http, so it must be
        ' refused as wrong content.
        IO.File.WriteAllText(other, "<Other><Url>http://127.0.0.1/</Url></Other>")
        Dim noUrl = WriteConf("<Method>GET</Method>")
        ' The document becomes <Http><Url></Http>, which does not parse. The message starts with
        ' the load-failure text and then adds details, hence StartsWith.
        Dim broken = WriteConf("<Url>")
        ' This order fixes the order of Messages checked below. After each refusal the form must
        ' still show no file.
        For Each path In {other, broken, noUrl}
            Files.Enqueue(path)
            f.btnFileOpen.PerformClick()
            Assert.Equal("（新規）", f.lblConfFile.Text)
        Next
        Assert.Equal("設定ファイル（" & other & "）の内容が正しくありません！", Messages(0))
        Assert.StartsWith("設定ファイル（" & broken & "）のロードに失敗しました！", Messages(1))
        Assert.Equal("設定ファイル（" & noUrl & "）の内容が正しくありません！", Messages(2))
    End Sub

    <Fact>
    Public Sub DeleteRemovesFileAndClearsForm()
        Dim path = WriteConf("<Url>http://127.0.0.1/</Url>")
        Dim f = StartMain(path)
        ' Yes answers the delete confirmation.
        Answers.Enqueue(DialogResult.Yes)
        f.btnFileDelete.PerformClick()
        Assert.False(IO.File.Exists(path))
        Assert.Equal("", f.txtUrl.Text)
        Assert.Equal("（新規）", f.lblConfFile.Text)
    End Sub

    <Fact>
    Public Sub NewAsksFirstWhileChangesAreUnsaved()
        Dim f = StartMain()
        f.txtUrl.Text = "http://127.0.0.1/"
        ' Cancel at the unsaved-changes prompt leaves the form untouched. No discards the changes
        ' without saving.
        Answers.Enqueue(DialogResult.Cancel)
        f.btnFileNew.PerformClick()
        Assert.Equal("http://127.0.0.1/", f.txtUrl.Text)
        Answers.Enqueue(DialogResult.No)
        f.btnFileNew.PerformClick()
        Assert.Equal("", f.txtUrl.Text)
        ' Each click of New showed the prompt exactly once.
        Assert.Equal(2, Messages.Count)
        Assert.All(Messages, Sub(m) Assert.Equal("設定が変更されています。設定を上書き保存しますか？", m))
    End Sub

    <Fact>
    Public Sub SaveResponseWritesTheResponseText()
        Dim path = NewPath(".txt")
        Dim f = StartMain()
        f.txtResponse.Text = "<p>応答</p>"
        Files.Enqueue(path)
        ' tspButton1 saves the response to the queued path. The file is read back with the system
        ' default encoding, which is the encoding the save is expected to use.
        f.tspButton1.PerformClick()
        Assert.Equal(f.txtResponse.Text, IO.File.ReadAllText(path, Text.Encoding.Default))
        Assert.Equal({path & " にで保存しました。"}, Messages)
    End Sub

    <Fact>
    Public Sub CancelAtTheSavePromptKeepsTheProgramOpen()
        Dim f = StartMain()
        f.txtUrl.Text = "http://127.0.0.1/"
        ' はい・いいえは End でプロセスを終えるので、ここではキャンセルだけを答える
        Answers.Enqueue(DialogResult.Cancel)
        ' Both closing the form and the Exit menu item ask once. Cancel must leave the form open
        ' with its contents.
        f.Close()
        Answers.Enqueue(DialogResult.Cancel)
        f.ExitToolStripMenuItem.PerformClick()
        Assert.Equal(2, Messages.Count)
        Assert.True(f.Visible)
        Assert.Equal("http://127.0.0.1/", f.txtUrl.Text)
    End Sub
End Class
