Imports RESTRunPro

''' <summary>
''' 起動、ユーザー登録、バージョン情報、ブラウザ表示
''' </summary>
Public Class StartTests
    Inherits UiTest

    <Fact>
    Public Sub StartFillsMethodsAndHeadersFromEnvironmentFiles()
        Dim f = StartMain()
        ' The method list is an empty first item followed by the entries of HttpMethods.xml in the
        ' output folder.
        Assert.Equal({"", "GET", "POST"}, f.cmbMethod.Items.Cast(Of String))
        Assert.Contains("Accept: */*", f.lstHeaders.Items.Cast(Of String))
        Assert.Equal(Environment.MachineName, f.tsStatusComputer.Text)
        Assert.Empty(Messages)
    End Sub

    <Fact>
    Public Sub BrokenOrMissingEnvironmentFileGetsItsMessage()
        ' The working directory becomes a new empty folder. HttpMethods.xml there has a root the
        ' program rejects, and HttpHeaders.xml is missing, so it fails to load.
        Environment.CurrentDirectory = IO.Directory.CreateDirectory(NewPath("")).FullName
        IO.File.WriteAllText("HttpMethods.xml", "<Methods><Method>GET</Method></Methods>")
        Dim f = StartMain()
        Assert.Equal("環境ファイル（HttpMethods.xml）の内容が正しくありません！", Messages(0))
        Assert.StartsWith("環境ファイル（HttpHeaders.xml）のロードに失敗しました！", Messages(1))
        ' When the methods file is rejected, only the empty item is left.
        Assert.Equal(1, f.cmbMethod.Items.Count)
    End Sub

    <Fact>
    Public Sub RegistrationRefusesEmptyFieldAndFailingPairAndStoresNothing()
        ' Steps run in order, one per non-message dialog. Both go to the registration form, which
        ' appears at start while no registration is stored. After them, the next appearance is
        ' cancelled.
        Steps.Enqueue(Sub(d) CType(d, frmRegistration).btnRegister.PerformClick())
        Steps.Enqueue(Sub(d)
                          Dim r = CType(d, frmRegistration)
                          r.txtName.Text = "user1"
                          r.txtPassword.Text = "wrong"
                          r.btnRegister.PerformClick()
                      End Sub)
        Dim f = StartMain()
        Assert.Equal({"ユーザー名とパスワードを入力してください！", "ユーザー名またはパスワードが正しくありません！"}, Messages)
        ' Neither refused attempt may write anything to the settings.
        Assert.Equal("", RESTRunPro.My.MySettings.Default.REGISTRATIONNAME)
        Assert.Equal("", RESTRunPro.My.MySettings.Default.REGISTRATIONPASSWORD)
        ' Three methods show that frmMain still finished loading after registration was cancelled.
        Assert.Equal(3, f.cmbMethod.Items.Count)
    End Sub

    <Fact>
    Public Sub AboutShowsTitleAndVersion()
        Dim f = StartMain()
        Dim shown As String = Nothing
        ' The step is queued only after StartMain, so it goes to the About dialog and not to any
        ' dialog shown at start.
        Steps.Enqueue(Sub(d)
                          Dim a = CType(d, frmAbout)
                          shown = a.lblTitle.Text & "/" & a.lblVersion.Text
                          a.btnOK.PerformClick()
                      End Sub)
        f.HelpVersionToolStripMenuItem.PerformClick()
        ' The expected text is the title and the version label joined by a slash.
        Assert.Equal("RESTRunPro/バージョン 1.0.0.0", shown)
    End Sub

    <Fact>
    Public Sub BrowserIsHandedTheResponse()
        Dim f = StartMain()
        f.txtResponse.Text = "<html><body>abc</body></html>"
        Dim wb As WebBrowser = Nothing
        Dim shown As String = Nothing
        Steps.Enqueue(Sub(d)
                          wb = CType(d, frmBrowser).wbBrowser
                          shown = wb.DocumentText
                          d.Close()
                      End Sub)
        f.tspButton2.PerformClick()
        Assert.NotNull(wb)
        ' Mono の WebBrowser には描画エンジンがなく、渡した文書は読み返せない
        If wb.Document IsNot Nothing Then Assert.Equal(f.txtResponse.Text, shown)
    End Sub

    <Fact>
    Public Sub HelpTopicsOpensTheCompiledHelpBesideTheProgram()
        ' The help viewer is a shell script named in MONO_HELP_VIEWER. It writes its first
        ' argument, the help file path, into the seen file.
        Dim viewer = NewPath(".sh")
        Dim seen = NewPath(".txt")
        IO.File.WriteAllText(viewer, "#!/bin/sh" & vbLf & "echo ""$1"" > " & seen & vbLf)
        ' chmod makes the script executable so it can be launched.
        Process.Start("chmod", "+x " & viewer).WaitForExit()
        Environment.SetEnvironmentVariable("MONO_HELP_VIEWER", viewer)
        Dim f = StartMain()
        f.HelpTopicsToolStripMenuItem.PerformClick()
        ' The viewer runs as a separate process, so the test waits until the file has content.
        WaitFor(Function() IO.File.Exists(seen) AndAlso IO.File.ReadAllText(seen) <> "")
        Dim chm = IO.File.ReadAllText(seen).Trim()
        Assert.Equal(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "RESTRunPro.chm"), chm)
        ' The file must really be compiled help, starting with the four ASCII bytes "ITSF".
        Assert.Equal("ITSF", Text.Encoding.ASCII.GetString(IO.File.ReadAllBytes(chm), 0, 4))
    End Sub
End Class
