Imports System.IO
Imports System.Xml
Imports System.Web
Imports System.Net
Imports System.Text

''' <summary>
''' Main form. The request definition lives only in the controls: URL, method, selected and
''' free-text headers, and post data. lblConfFile names the file they came from.
''' </summary>
Public Class frmMain


    Dim blnProcess = False
    ''' <summary>
    ''' Dirty flag, set by every edit handler. It is cleared by ClearConfiguration and by successful
    ''' loads and saves. New, Open, Exit and closing prompt to save while it is True.
    ''' </summary>
    Dim blnModified = False
    ''' <summary>
    ''' "SYNC" or "ASYNC", taken from the loaded file. It decides which request path Start uses.
    ''' A setup that came from no file is "SYNC". SaveConfiguration writes it back as it is.
    ''' </summary>
    Dim strMode As String = "SYNC"
    Dim strExe As String
    ''' <summary>
    ''' Folder of the last opened or saved configuration file. Used as the starting folder for the
    ''' open and save dialogs.
    ''' </summary>
    Dim strPath As String
    ''' <summary>
    ''' One stopwatch shared by both request paths. Start resets it, so only the latest request is
    ''' timed.
    ''' </summary>
    Dim swt As New Stopwatch()
    ''' <summary>
    ''' WebClient of the running asynchronous request, kept so that 中止 can cancel it.
    ''' </summary>
    Dim wc As WebClient
    
    ''' <summary>
    ''' Main画面ロード
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'レジストレーション・チェック
        basRegistration.strRegistrationName = My.Settings.REGISTRATIONNAME
        basRegistration.strRegistrationPassword = My.Settings.REGISTRATIONPASSWORD
        ' And does not short-circuit, so CheckRegistration runs even when the stored name or
        ' password is empty. All three conditions must hold for the registration to count.
        If (basRegistration.strRegistrationName <> "") And (basRegistration.strRegistrationPassword <> "") And (basRegistration.CheckRegistration(basRegistration.strRegistrationName, basRegistration.strRegistrationPassword) = True) Then
            'ユーザー登録が完了している場合
        Else
            'ユーザー登録がなされていない場合
            basRegistration.strRegistrationName = ""
            basRegistration.strRegistrationPassword = ""
            ' Shown modally. Startup continues after the dialog closes, whatever its result.
            frmRegistration.ShowDialog()
        End If

        strExe = Path.GetFileNameWithoutExtension(Application.ExecutablePath)

        '環境ファイル（リクエスト・モード）をロード
        LoadMethods(My.Settings.HTTPMETHODS)

        '環境ファイル（HTTPヘッダ）をロード
        LoadHeaders(My.Settings.HTTPHEADERS)

        'Post Data 初期画面表示（設定ファイルが POST の場合はロードで再表示）
        dgvData.Visible = False
        lblData.Visible = False

        '設定ファイルをロード
        If (My.Settings.CONFFILE) <> "" Then
            ' Runs after LoadMethods and LoadHeaders because Method and Header values in the file
            ' are matched against the items those two calls put into the combo box and the list
            ' box.
            LoadConfiguration(My.Settings.CONFFILE)
            strPath = Path.GetDirectoryName(My.Settings.CONFFILE)
        End If

        'ステータス初期画面表示
        tsStatusMessage.Text = ""
        tsStatusComputer.Text = My.Computer.Name

        'ボタン初期画面表示
        btnStop.Enabled = False
        StopToolStripMenuItem.Enabled = False

        '終了確認用・変更判定フラグ
        blnModified = False

    End Sub

    ''' <summary>
    ''' Main画面がクローズする場合
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub frmMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' After SaveAs, a label still reading （新規） means the URL check failed, the dialog was
        ' cancelled or the save failed, so closing is cancelled. Otherwise the End statement below
        ' stops the application at once, and later shutdown code does not run, so SaveSettings is
        ' called just before it.
        If (blnModified = True) Then
            Select Case MessageBox.Show("設定が変更されています。設定を上書き保存しますか？", My.Application.Info.Title, MessageBoxButtons.YesNoCancel)
                Case Windows.Forms.DialogResult.Yes
                    'はい
                    If (lblConfFile.Text = "（新規）") Then
                        'ファイル新規の場合
                        'ファイル保存処理（名前を付けて開く）
                        Call SaveAsToolStripMenuItem_Click(sender, e)

                        'ファイル保存処理が取り消された場合
                        If (lblConfFile.Text = "（新規）") Then
                            e.Cancel = True
                            Exit Sub
                        End If
                    Else
                        '上書き保存処理
                        Dim ret = SaveConfiguration(lblConfFile.Text)
                        'ファイル保存処理に失敗した場合
                        If (ret = False) Then
                            e.Cancel = True
                            Exit Sub
                        End If
                    End If
                Case Windows.Forms.DialogResult.No
                    'いいえ
                Case Windows.Forms.DialogResult.Cancel
                    'キャンセル
                    ' (閉じる処理を中止する)
                    e.Cancel = True
                    Exit Sub
            End Select
        End If
        '次回起動用に設定ファイル名と画面位置を保存
        Call SaveSettings()
        End
    End Sub

    ''' <summary>
    ''' 設定の初期化
    ''' </summary>
    Private Sub ClearConfiguration()
        txtUrl.Text = ""
        cmbMethod.Text = ""
        lstHeaders.ClearSelected()
        txtHeaders.Text = ""
        dgvData.Rows.Clear()
        lblConfFile.Text = "（新規）"
        strMode = "SYNC"
        ' Clearing the controls fires their change handlers, which set blnModified to True.
        ' Resetting it last makes a cleared form count as unchanged.
        blnModified = False
    End Sub

    ''' <summary>
    ''' 設定をロード
    ''' </summary>
    ''' <param name="strFilename">設定ファイル名</param>
    Private Sub LoadConfiguration(ByVal strFilename As String)

        '設定解析用
        Dim docConfig = New XmlDocument
        Dim node As XmlNode
        Dim nodes As XmlNodeList
        Dim i As Integer
        Dim j As Integer
        Dim name As String
        Dim value As String

        i = 0
        ' The form is cleared before the file is opened, so a file that fails to load leaves an
        ' empty, unsaved setup.
        Call ClearConfiguration()
        Try
            '設定ファイル読込
            docConfig.XmlResolver = Nothing
            docConfig.PreserveWhitespace = False
            ' The resolver was set to Nothing above, so the load does not fetch DTDs or external
            ' entities named in the file.
            docConfig.Load(strFilename)
            ' "/Http" matches only a document element named Http, so a file with any other root is
            ' rejected. At most one node is returned, so the outer loop runs once.
            nodes = docConfig.SelectNodes("/Http")
            If (nodes.Count = 0) Then
                MessageBox.Show("設定ファイル（" & strFilename & "）の内容が正しくありません！", _
                                My.Application.Info.Title, _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
            For Each elm As XmlNode In nodes
                ' Children of Http are read in file order, and unknown element names are ignored.
                ' A Header that matches a list item exactly after trimming selects that item. Any
                ' other Header is appended to txtHeaders, one per line, with no line break after the
                ' last.
                For Each node In elm
                    Select Case node.Name
                        Case "Url"
                            txtUrl.Text = node.InnerText
                        Case "Method"
                            ' Selecting the method raises cmbMethod_SelectedIndexChanged, which
                            ' shows the Post Data grid only for POST.
                            cmbMethod.SelectedItem = Trim(node.InnerText)
                        Case "Mode"
                            ' Mode is read only here. ClearConfiguration has reset it to "SYNC",
                            ' which a file without Mode keeps. StartToolStripMenuItem sends a
                            ' request only for "SYNC" or "ASYNC".
                            strMode = Trim(node.InnerText)
                        Case "Header"
                            Dim bln As Boolean
                            bln = False
                            For j = 0 To lstHeaders.Items.Count - 1
                                If (Trim(node.InnerText) = lstHeaders.Items(j)) Then
                                    lstHeaders.SelectedItem = node.InnerText
                                    bln = True
                                    Exit For
                                End If
                            Next
                            If (bln = False) Then
                                If (txtHeaders.Text <> "") Then txtHeaders.Text += vbNewLine
                                txtHeaders.Text += node.InnerText
                            End If
                        Case "Data"
                            ' A Data element without a Name attribute makes GetNamedItem return
                            ' Nothing and this line throw. The general catch reports it, and the
                            ' rows already added stay in the grid.
                            name = node.Attributes.GetNamedItem("Name").Value
                            value = node.InnerText
                            ' i counts the rows added here. The grid was emptied by
                            ' ClearConfiguration, so row i is the one just added ahead of the
                            ' blank new-row line.
                            dgvData.Rows.Add()
                            dgvData.Rows(i).Cells(0).Value = name
                            dgvData.Rows(i).Cells(1).Value = value
                            i += 1
                    End Select
                Next
                ' An empty Url rejects the file after its other values are already in the
                ' controls. lblConfFile then stays （新規）.
                If (Trim(txtUrl.Text) = "") Then
                    MessageBox.Show("設定ファイル（" & strFilename & "）の内容が正しくありません！", _
                                    My.Application.Info.Title, _
                                    MessageBoxButtons.OK, _
                                    MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    Exit Sub
                End If
            Next

            '設定ファイル名セット
            lblConfFile.Text = strFilename

            dgvData.DefaultCellStyle.WrapMode = DataGridViewTriState.True
            dgvData.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells

            '設定ファイルdocConfigを解放
            docConfig = Nothing

            'Windowsが待機メッセージを処理するようにする
            My.Application.DoEvents()
            ' Setting the controls above raised their change handlers, which set blnModified to
            ' True. It is cleared only after every field has been filled, so a load that stops
            ' early leaves it True.
            blnModified = False
        Catch xmlex As XmlException
            MessageBox.Show("設定ファイル（" & strFilename & "）のロードに失敗しました！" & vbCrLf & _
                            xmlex.Message, _
                            My.Application.Info.Title, _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
        Catch ex As Exception
            MessageBox.Show("設定ファイル（" & strFilename & "）のロードに失敗しました！" & vbCrLf & _
                                ex.Message, _
                                My.Application.Info.Title, _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    ''' <summary>
    ''' 設定を保存
    ''' </summary>
    ''' <param name="strFilename">設定ファイル名</param>
    Private Function SaveConfiguration(ByVal strFilename As String) As Boolean
        Dim i As Integer

        '設定保存用
        Dim docConfig = New XmlDocument
        Dim rootConfig As XmlElement
        Dim modeElem As XmlElement
        Dim headerElem As XmlElement
        Dim urlElem As XmlElement
        Dim methodElem As XmlElement

        Try
            Dim xmlDec = docConfig.CreateXmlDeclaration("1.0", "UTF-8", Nothing)
            docConfig.AppendChild(xmlDec)

            rootConfig = docConfig.CreateElement("Http")
            docConfig.AppendChild(rootConfig)

            urlElem = docConfig.CreateElement("Url")
            rootConfig.AppendChild(urlElem)
            urlElem.InnerText = Trim(txtUrl.Text)

            methodElem = docConfig.CreateElement("Method")
            rootConfig.AppendChild(methodElem)
            methodElem.InnerText = cmbMethod.Text

            ' Selected list headers are written first and free-text headers after Mode. On reload
            ' both come back as Header elements and are sorted again by whether they match a list
            ' item.
            For i = 0 To lstHeaders.SelectedItems.Count - 1
                headerElem = docConfig.CreateElement("Header")
                rootConfig.AppendChild(headerElem)
                headerElem.InnerText = lstHeaders.SelectedItems(i)
            Next

            modeElem = docConfig.CreateElement("Mode")
            rootConfig.AppendChild(modeElem)
            ' Mode is written as loaded from the file, "SYNC" for a setup that came from no file.
            modeElem.InnerText = strMode

            If (Trim(txtHeaders.Text) <> "") Then
                Dim ss() As String
                Dim j As Integer

                ' Blank lines are skipped. A single line without a colon aborts the whole save and
                ' returns False; nothing has been written to disk at that point.
                ss = Split(Replace(Trim(txtHeaders.Text), vbCr, ""), vbLf)
                If IsArray(ss) Then
                    For j = 0 To UBound(ss)
                        If (Trim(ss(j)) <> "") Then
                            If (InStr(ss(j), ":") = 0) Then
                                MessageBox.Show("Headerの書式が正しくありません！", _
                                                My.Application.Info.Title, _
                                                MessageBoxButtons.OK, _
                                                MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                                docConfig = Nothing
                                Return False
                            Else
                                headerElem = docConfig.CreateElement("Header")
                                rootConfig.AppendChild(headerElem)
                                headerElem.InnerText = ss(j)
                            End If
                        End If
                    Next
                End If

            End If

            ' Data rows are written only while the grid is visible, and
            ' cmbMethod_SelectedIndexChanged shows the grid only for POST. Saving with any other
            ' method leaves every Data element out of the file.
            If (dgvData.Visible = True) Then
                Dim dataElem As XmlElement
                Dim dataName As XmlAttribute

                ' RowCount includes the blank new-row line at the bottom of the grid, so the last
                ' filled index is RowCount - 2. With 3 filled rows RowCount is 4 and i runs from 0
                ' to 2.
                For i = 0 To dgvData.RowCount - 2
                    dataElem = docConfig.CreateElement("Data")
                    rootConfig.AppendChild(dataElem)
                    dataElem.InnerText = dgvData.Item(1, i).Value
                    dataName = docConfig.CreateAttribute("Name")
                    dataName.Value = dgvData.Item(0, i).Value
                    dataElem.Attributes.Append(dataName)
                Next
            End If

            '設定ファイル保存
            docConfig.Save(strFilename)

            '設定ファイルdocConfigを解放
            docConfig = Nothing

            'Windowsが待機メッセージを処理するようにする
            My.Application.DoEvents()
            ' Only a completed save clears blnModified. Every failure path returns False and
            ' leaves the flag unchanged.
            blnModified = False
            Return True
        Catch xmlex As XmlException
            MessageBox.Show("設定ファイル（" & strFilename & "）の保存に失敗しました！" & vbCrLf & _
                            xmlex.Message, _
                            My.Application.Info.Title, _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            docConfig = Nothing
            Return False
        Catch ex As Exception
            MessageBox.Show("設定ファイル（" & strFilename & "）の保存に失敗しました！" & vbCrLf & _
                                ex.Message, _
                                My.Application.Info.Title, _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            docConfig = Nothing
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Main画面 メニュー
    ''' Main画面項目を使用可能に設定
    ''' </summary>
    Private Sub EnableScreen()
        FileToolStripMenuItem.Enabled = True
        ConfToolStripMenuItem.Enabled = True
        HelpToolStripMenuItem.Enabled = True
        btnFileNew.Enabled = True
        btnFileOpen.Enabled = True
        btnFileSave.Enabled = True
        btnFileSaveAs.Enabled = True
        btnFileDelete.Enabled = True
        grpConfiguration.Enabled = True
        txtResponse.Enabled = True
        btnStart.Enabled = True
        btnStop.Enabled = False
        btnStart.Focus()
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Main画面 メニュー
    ''' Main画面項目を使用不可に設定
    ''' </summary>
    Private Sub DisableScreen()
        FileToolStripMenuItem.Enabled = False
        ConfToolStripMenuItem.Enabled = False
        HelpToolStripMenuItem.Enabled = False
        btnFileNew.Enabled = False
        btnFileOpen.Enabled = False
        btnFileSave.Enabled = False
        btnFileSaveAs.Enabled = False
        btnFileDelete.Enabled = False
        grpConfiguration.Enabled = False
        txtResponse.Enabled = False
        btnStart.Enabled = False
        btnStop.Enabled = True
    End Sub

    ''' <summary>
    ''' アプリケーションレベル設定を保存
    ''' </summary>
    Private Sub SaveSettings()
        My.Settings.CONFFILE = lblConfFile.Text
        '設定ファイルに保存されていない（新規）の場合、次回は空の設定で起動する
        If (lblConfFile.Text = "（新規）") Then
            My.Settings.CONFFILE = ""
        End If
        My.Settings.Save()
    End Sub

    ''' <summary>
    ''' URLチェック
    ''' </summary>
    ''' <returns></returns>
    Private Function CheckUrl() As Boolean
        If (Trim(txtUrl.Text) = "") Then
            MessageBox.Show("URLを指定してください！", _
                            My.Application.Info.Title, _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            txtUrl.Focus()
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' POSTデータ生成
    ''' </summary>
    ''' <returns>postdata</returns>
    Private Function BuildPostData() As String
        Dim strName As String
        Dim strData As String
        Dim i As Integer

        Dim enc = Encoding.GetEncoding("Shift_JIS")
        strData = ""
        ' Same rule as in SaveConfiguration: RowCount - 2 skips the grid's blank new-row line.
        ' Each name and value is URL-encoded as Shift_JIS bytes, and every pair is followed by
        ' "&". Rows "a b"/"1" and "c"/"2" give "a+b=1&c=2&".
        For i = 0 To dgvData.RowCount - 2
            strName = dgvData.Item(0, i).Value
            strData += HttpUtility.UrlEncode(strName, enc) + "=" + HttpUtility.UrlEncode(CStr(dgvData.Item(1, i).Value), enc) + "&"
        Next i
        If (strData <> "") Then
            ' Drops the final "&", so "a+b=1&c=2&" becomes "a+b=1&c=2". An empty grid leaves
            ' strData empty and nothing is cut.
            strData = Strings.Left(strData, Len(strData) - 1)
        End If
        Return strData
    End Function

    ''' <summary>
    ''' HttpRequest 同期リクエスト
    ''' </summary>
    ''' <param name="strUrl">URL</param>
    ''' <param name="strHttpMethod">Method</param>
    ''' <param name="strHttpPostData">POSTデータ</param>
    Private Sub HttpRequestSync(ByVal strUrl As String, ByVal strHttpMethod As String, ByVal strHttpPostData As String)
        ' Sends the request on the UI thread, so the form neither repaints nor accepts Stop until
        ' the server answers or the request fails. This path does not call DisableScreen, yet
        ' every exit calls EnableScreen.
        Dim strHttpHdrName As String
        Dim strHttpHdrData As String
        Dim contentType As String
        Dim postenc As Encoding
        Dim enc As Encoding
        Dim i As Integer
        Dim j As Integer

        Try
            'HttpRequest Open
            Dim wc As New WebClient()   'サーバーにデータを送信してレスポンスを受信するためのクライアント。参照Webは追加不要。
            postenc = System.Text.Encoding.GetEncoding("Shift_JIS")
            ' wc.Encoding affects only WebClient's string-based calls. The post body is converted
            ' to bytes explicitly with postenc, and the response is decoded separately below.
            wc.Encoding = postenc

            'リクエストヘッダー設定（リスト・ボックスで選択） 
            If (lstHeaders.SelectedItems.Count - 1 >= 0) Then
                For i = 0 To lstHeaders.SelectedItems.Count - 1
                    ' The name is everything before the first colon, and the value is the trimmed
                    ' rest. "Accept: text/html" has its colon at 7, giving "Accept" and, from
                    ' character 8, "text/html". An entry without a colon passes a length of -1 to
                    ' Left, which throws, and the request ends in the general catch.
                    strHttpHdrName = Strings.Left(lstHeaders.SelectedItems(i), InStr(lstHeaders.SelectedItems(i), ":") - 1)
                    strHttpHdrData = Trim(Mid(lstHeaders.SelectedItems(i), Len(strHttpHdrName) + 2))
                    wc.Headers.Add(strHttpHdrName, strHttpHdrData)
                Next
            End If

            'リクエストヘッダー設定（テキスト・ボックスで入力） 
            If (Trim(txtHeaders.Text) <> "") Then
                Dim ss() As String

                ' Blank lines are skipped below. StartToolStripMenuItem has already checked every
                ' line for a colon before this runs.
                ss = Split(Replace(Trim(txtHeaders.Text), vbCr, ""), vbLf)
                If IsArray(ss) Then
                    For j = 0 To UBound(ss)
                        If (ss(j) <> "") Then
                            strHttpHdrName = Strings.Left(ss(j), InStr(ss(j), ":") - 1)
                            strHttpHdrData = Trim(Mid(ss(j), Len(strHttpHdrName) + 2))
                            wc.Headers.Add(strHttpHdrName, strHttpHdrData)
                        End If
                    Next
                End If
            End If

            'POST・GET処理
            Windows.Forms.Cursor.Current = Cursors.WaitCursor
            Dim resBinaryData() As Byte = Nothing
            'POST（GET以外のメソッド）の場合
            If (strHttpMethod <> "GET") Then
                ' UploadData sends the chosen method. The body is the Shift_JIS bytes of the
                ' already URL-encoded string built by BuildPostData, empty for other than POST.
                resBinaryData = wc.UploadData(New Uri(strUrl), strHttpMethod, postenc.GetBytes(strHttpPostData))
                'GETの場合
            ElseIf (strHttpMethod = "GET") Then
                resBinaryData = wc.DownloadData(New Uri(strUrl))
            End If
            contentType = wc.ResponseHeaders("Content-Type")
            enc = Encoding.GetEncoding("Shift_JIS")
            ' Everything after "charset=" is compared, case-insensitively, with four names. A
            ' missing Content-Type, a charset outside the four, or one followed by further
            ' parameters or quotes keeps Shift_JIS. "text/html; charset=utf-8" leaves "utf-8" and
            ' selects UTF-8 decoding.
            If (InStr(contentType, "charset=") > 0) Then
                contentType = Mid(contentType, InStr(contentType, "charset=") + Len("charset="))
                If (UCase(contentType) = "SHIFT_JIS") Then
                    enc = Encoding.GetEncoding("Shift_JIS")
                ElseIf (UCase(contentType) = "UTF-8") Then
                    enc = Encoding.GetEncoding("utf-8")
                ElseIf (UCase(contentType) = "EUC-JP") Then
                    enc = Encoding.GetEncoding("euc-jp")
                ElseIf (UCase(contentType) = "ISO-2022-JP") Then
                    enc = Encoding.GetEncoding("iso-2022-jp")
                End If
            End If
            Dim resSourceText As String = enc.GetString(resBinaryData)
            txtResponse.Text = resSourceText

            'HttpRequest Close
            Windows.Forms.Cursor.Current = Cursors.Default
            Call EnableScreen()

            ' The stopwatch is stopped only on success. After a failure it keeps running until the
            ' next Start resets it.
            swt.Stop()
            Dim ts As TimeSpan
            ts = swt.Elapsed

            tsStatusMessage.Text = Now() & " Finished! (Elapsed Time is " & ts.ToString & ".)"

        Catch ee As WebException
            Me.Cursor = Cursors.Default
            ' ProtocolError means the server answered with an error status, so ee.Response holds
            ' that response. Failures such as name resolution or refused connections carry no
            ' response and get the second message.
            If ee.Status = WebExceptionStatus.ProtocolError Then
                Dim response As HttpWebResponse = DirectCast(ee.Response, HttpWebResponse)
                'エラーが返されるのは接続してのエラーの場合
                MessageBox.Show("エラーが発生しました！" & vbCrLf & response.ResponseUri.ToString + vbCrLf + response.StatusDescription, _
                                My.Application.Info.Title, _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                tsStatusMessage.Text = ""
                ' A 302 response gets a second box after the general error box.
                If response.StatusCode = HttpStatusCode.Found Then
                    MessageBox.Show("リダイレクト！" + vbCrLf + response.ResponseUri.ToString + vbCrLf + response.StatusDescription, _
                                    My.Application.Info.Title, _
                                    MessageBoxButtons.OK, _
                                    MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                End If
            Else
                'Webへのアクセスで失敗した場合
                MessageBox.Show("サーバーにアクセスできません！" & vbCrLf & ee.Message, _
                                My.Application.Info.Title, _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                tsStatusMessage.Text = ""
            End If
            Call EnableScreen()
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MessageBox.Show(ex.Message, _
                            My.Application.Info.Title, _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            tsStatusMessage.Text = ""
            Call EnableScreen()
        Finally

        End Try
    End Sub

    ''' <summary>
    ''' HttpRequest 非同期リクエスト
    ''' </summary>
    ''' <param name="strUrl">URL</param>
    ''' <param name="strHttpMethod">Method</param>
    ''' <param name="strHttpPostData">POSTデータ</param>
    Private Sub HttpRequestAsync(ByVal strUrl As String, ByVal strHttpMethod As String, ByVal strHttpPostData As String)
        Dim strHttpHdrName As String
        Dim strHttpHdrData As String
        Dim postenc As Encoding  'postdata エンコーディング
        Dim i As Integer
        Dim j As Integer

        Try
            wc = New WebClient()   'サーバーにデータを送信してレスポンスを受信するためのクライアント。参照Webは追加不要。
            postenc = System.Text.Encoding.GetEncoding("Shift_JIS")
            wc.Encoding = postenc

            'リクエストヘッダー設定（リスト・ボックスで選択） 
            If (lstHeaders.SelectedItems.Count - 1 >= 0) Then
                For i = 0 To lstHeaders.SelectedItems.Count - 1
                    strHttpHdrName = Strings.Left(lstHeaders.SelectedItems(i), InStr(lstHeaders.SelectedItems(i), ":") - 1)
                    strHttpHdrData = Trim(Mid(lstHeaders.SelectedItems(i), Len(strHttpHdrName) + 2))
                    wc.Headers.Add(strHttpHdrName, strHttpHdrData)
                Next
            End If

            'リクエストヘッダー設定（テキスト・ボックスで入力） 
            If (Trim(txtHeaders.Text) <> "") Then
                Dim ss() As String

                ss = Split(Replace(Trim(txtHeaders.Text), vbCr, ""), vbLf)
                If IsArray(ss) Then
                    For j = 0 To UBound(ss)
                        If (ss(j) <> "") Then
                            strHttpHdrName = Strings.Left(ss(j), InStr(ss(j), ":") - 1)
                            strHttpHdrData = Trim(Mid(ss(j), Len(strHttpHdrName) + 2))
                            wc.Headers.Add(strHttpHdrName, strHttpHdrData)
                        End If
                    Next
                End If
            End If

            'POST（GET以外のメソッド）の場合
            Me.Cursor = Cursors.WaitCursor
            Call DisableScreen()
            If (strHttpMethod <> "GET") Then
                Dim strAsyncToken As String = Now.Ticks()
                ' Each request creates a new WebClient, so the handler is attached once per client
                ' and runs once per response.
                AddHandler wc.UploadDataCompleted, AddressOf wc_UploadDataCompleted
                wc.UploadDataAsync(New Uri(strUrl), strHttpMethod, postenc.GetBytes(strHttpPostData), strAsyncToken)
                'GETの場合
            ElseIf (strHttpMethod = "GET") Then
                Dim strAsyncToken As String = Now.Ticks()
                AddHandler wc.DownloadDataCompleted, AddressOf wc_DownloadDataCompleted
                wc.DownloadDataAsync(New Uri(strUrl), strAsyncToken)
            End If
        Catch ee As WebException
            Me.Cursor = Cursors.Default
            If ee.Status = WebExceptionStatus.ProtocolError Then
                Dim response As HttpWebResponse = DirectCast(ee.Response, HttpWebResponse)
                'エラーが返されるのは接続してのエラーの場合
                MessageBox.Show("エラーが発生しました！" & vbCrLf & response.ResponseUri.ToString + vbCrLf + response.StatusDescription, _
                                My.Application.Info.Title, _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                tsStatusMessage.Text = ""
                If response.StatusCode = HttpStatusCode.Found Then
                    MessageBox.Show("リダイレクト！" + vbCrLf + response.ResponseUri.ToString + vbCrLf + response.StatusDescription, _
                                    My.Application.Info.Title, _
                                    MessageBoxButtons.OK, _
                                    MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                End If
            Else
                'Webへのアクセスで失敗した場合
                MessageBox.Show("サーバーにアクセスできません！" & vbCrLf & ee.Message, _
                                My.Application.Info.Title, _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                tsStatusMessage.Text = ""
            End If
            Call EnableScreen()
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MessageBox.Show(ex.Message, _
                            My.Application.Info.Title, _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            tsStatusMessage.Text = ""
            Call EnableScreen()
        Finally

        End Try
    End Sub

    ''' <summary>
    ''' WebClient onUploadDataCompleted
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub wc_UploadDataCompleted(ByVal sender As Object, ByVal e As System.Net.UploadDataCompletedEventArgs)
        ' WebClient raises this event on the thread that started the request, here the UI thread,
        ' so controls are updated directly. The stopwatch is stopped first so the message boxes
        ' are not counted in the elapsed time.
        swt.Stop()
        Dim ts As TimeSpan
        ts = swt.Elapsed

        Me.Cursor = Cursors.Default
        If e.Cancelled Then
            tsStatusMessage.Text = Now() & " Cancelled!"
            MessageBox.Show("リクエストが中止されました！", _
                            My.Application.Info.Title, _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        ElseIf e.Error IsNot Nothing Then
            tsStatusMessage.Text = Now() & " Not Completed! (Elapsed Time is " & ts.ToString & ".)"
            If TypeOf (e.Error) Is System.Net.WebException Then
                MessageBox.Show("WebExceptionエラーが発生しました！" & vbCrLf & e.Error.Message, _
                                My.Application.Info.Title, _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Else
                MessageBox.Show("エラーが発生しました！" & vbCrLf & e.Error.Message, _
                                My.Application.Info.Title, _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            End If
        Else
            tsStatusMessage.Text = Now() & " Finished! (Elapsed Time is " & ts.ToString & ".)"
            Dim contentType As String
            Dim enc As Encoding
            ' sender is the WebClient that raised the event. ResponseHeaders is resolved late
            ' bound because sender is typed Object. The charset rules below match those in
            ' HttpRequestSync.
            contentType = sender.ResponseHeaders.Item("Content-Type")
            enc = Encoding.GetEncoding("Shift_JIS")
            If (InStr(contentType, "charset=") > 0) Then
                contentType = Mid(contentType, InStr(contentType, "charset=") + Len("charset="))
                If (UCase(contentType) = "SHIFT_JIS") Then
                    enc = Encoding.GetEncoding("Shift_JIS")
                ElseIf (UCase(contentType) = "UTF-8") Then
                    enc = Encoding.GetEncoding("utf-8")
                ElseIf (UCase(contentType) = "EUC-JP") Then
                    enc = Encoding.GetEncoding("euc-jp")
                ElseIf (UCase(contentType) = "ISO-2022-JP") Then
                    enc = Encoding.GetEncoding("iso-2022-jp")
                End If
            End If
            Dim resSourceText As String = enc.GetString(e.Result)
            txtResponse.Text = resSourceText
        End If
        Call EnableScreen()
    End Sub

    ''' <summary>
    ''' WebClient onDownloadDataCompleted
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub wc_DownloadDataCompleted(ByVal sender As Object, ByVal e As System.Net.DownloadDataCompletedEventArgs)
        ' Handles GET requests the same way wc_UploadDataCompleted handles POST requests: stop
        ' timing, report cancel or error, otherwise decode by charset.
        swt.Stop()
        Dim ts As TimeSpan
        ts = swt.Elapsed

        Me.Cursor = Cursors.Default
        If e.Cancelled Then
            tsStatusMessage.Text = Now() & " Cancelled!"
            MessageBox.Show("リクエストが中止されました！", _
                            My.Application.Info.Title, _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        ElseIf e.Error IsNot Nothing Then
            tsStatusMessage.Text = Now() & " Not Completed! (Elapsed Time is " & ts.ToString & ".)"
            If TypeOf (e.Error) Is System.Net.WebException Then
                MessageBox.Show("WebExceptionエラーが発生しました！" & vbCrLf & e.Error.Message, _
                                My.Application.Info.Title, _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Else
                MessageBox.Show("エラーが発生しました！" & vbCrLf & e.Error.Message, _
                                My.Application.Info.Title, _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            End If
        Else
            tsStatusMessage.Text = Now() & " Finished! (Elapsed Time is " & ts.ToString & ".)"
            Dim contentType As String
            Dim enc As Encoding
            contentType = sender.ResponseHeaders.Item("Content-Type")
            enc = Encoding.GetEncoding("Shift_JIS")
            If (InStr(contentType, "charset=") > 0) Then
                contentType = Mid(contentType, InStr(contentType, "charset=") + Len("charset="))
                If (UCase(contentType) = "SHIFT_JIS") Then
                    enc = Encoding.GetEncoding("Shift_JIS")
                ElseIf (UCase(contentType) = "UTF-8") Then
                    enc = Encoding.GetEncoding("utf-8")
                ElseIf (UCase(contentType) = "EUC-JP") Then
                    enc = Encoding.GetEncoding("euc-jp")
                ElseIf (UCase(contentType) = "ISO-2022-JP") Then
                    enc = Encoding.GetEncoding("iso-2022-jp")
                End If
            End If
            Dim resSourceText As String = enc.GetString(e.Result)
            txtResponse.Text = resSourceText
        End If
        Call EnableScreen()
    End Sub

    ''' <summary>
    ''' 環境ファイル（リクエスト・メソッド）をロード
    ''' </summary>
    ''' <param name="strFilename"></param>
    Private Sub LoadMethods(ByVal strFilename As String)

        '設定解析用
        Dim docConfig = New XmlDocument
        Dim node As XmlNode
        Dim nodes As XmlNodeList

        ' The blank first entry gives the drop-down list an empty choice. StartToolStripMenuItem
        ' refuses to send with an empty method.
        cmbMethod.Items.Add("")

        Try
            '設定ファイル読込
            docConfig.XmlResolver = Nothing
            docConfig.PreserveWhitespace = False
            docConfig.Load(strFilename)
            nodes = docConfig.SelectNodes("/Http")
            If (nodes.Count = 0) Then
                MessageBox.Show("環境ファイル（" & strFilename & "）の内容が正しくありません！", _
                                My.Application.Info.Title, _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
            For Each elm As XmlNode In nodes
                For Each node In elm
                    Select Case node.Name
                        Case "Method"
                            cmbMethod.Items.Add(node.InnerText)
                    End Select
                Next
            Next

            '設定ファイルdocConfigを解放
            docConfig = Nothing

            'Windowsが待機メッセージを処理するようにする
            My.Application.DoEvents()
        Catch xmlex As XmlException
            MessageBox.Show("環境ファイル（" & strFilename & "）のロードに失敗しました！" & vbCrLf & _
                            xmlex.Message, _
                            My.Application.Info.Title, _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
        Catch ex As Exception
            MessageBox.Show("環境ファイル（" & strFilename & "）のロードに失敗しました！" & vbCrLf & _
                                ex.Message, _
                                My.Application.Info.Title, _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
        End Try

    End Sub

    ''' <summary>
    ''' 環境ファイル（HTTPヘッダー）をロード
    ''' </summary>
    ''' <param name="strFilename"></param>
    Private Sub LoadHeaders(ByVal strFilename As String)

        '設定解析用
        Dim docConfig = New XmlDocument
        Dim node As XmlNode
        Dim nodes As XmlNodeList

        Try
            '設定ファイル読込
            docConfig.XmlResolver = Nothing
            docConfig.PreserveWhitespace = False
            docConfig.Load(strFilename)
            nodes = docConfig.SelectNodes("/Http")
            If (nodes.Count = 0) Then
                MessageBox.Show("環境ファイル（" & strFilename & "）の内容が正しくありません！", _
                                My.Application.Info.Title, _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
            For Each elm As XmlNode In nodes
                For Each node In elm
                    Select Case node.Name
                        Case "Header"
                            lstHeaders.Items.Add(node.InnerText)
                    End Select
                Next

            Next

            '設定ファイルdocConfigを解放
            docConfig = Nothing

            'Windowsが待機メッセージを処理するようにする
            My.Application.DoEvents()
        Catch xmlex As XmlException
            MessageBox.Show("環境ファイル（" & strFilename & "）のロードに失敗しました！" & vbCrLf & _
                            xmlex.Message, _
                            My.Application.Info.Title, _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
        Catch ex As Exception
            MessageBox.Show("環境ファイル（" & strFilename & "）のロードに失敗しました！" & vbCrLf & _
                                ex.Message, _
                                My.Application.Info.Title, _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
        End Try

    End Sub

#Region "Main画面制御"
    ''' <summary>
    ''' メニュー終了を選択
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click

        ' Same prompt as FormClosing. Leaving the handler early keeps the application running.
        ' Reaching End terminates it without raising FormClosing, so the user is not prompted
        ' twice.
        If (blnModified = True) Then
            Select Case MessageBox.Show("設定が変更されています。設定を上書き保存しますか？", My.Application.Info.Title, MessageBoxButtons.YesNoCancel)
                Case Windows.Forms.DialogResult.Yes
                    'はい
                    If (lblConfFile.Text = "（新規）") Then
                        '新規ファイルの場合
                        'ファイル保存処理（名前を付けて開く）
                        Call SaveAsToolStripMenuItem_Click(sender, e)

                        'ファイル保存処理が取り消された場合
                        If (lblConfFile.Text = "（新規）") Then
                            Exit Sub
                        End If
                    Else
                        '上書き保存処理
                        Dim ret = SaveConfiguration(lblConfFile.Text)
                        'ファイル保存処理に失敗した場合
                        If (ret = False) Then
                            Exit Sub
                        End If
                    End If
                Case Windows.Forms.DialogResult.No
                    'いいえ
                Case Windows.Forms.DialogResult.Cancel
                    'キャンセル
                    ' (閉じる処理を中止する)
                    Exit Sub
            End Select
        End If
        '次回起動用に設定ファイル名と画面位置を保存
        Call SaveSettings()
        End
    End Sub

    ''' <summary>
    ''' メニューヘルプトピック検索を選択
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub HelpTopicsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpTopicsToolStripMenuItem.Click
        ' The help file is looked up beside the executable. It is named after the assembly title
        ' with a .chm extension.
        Help.ShowHelp(New Control, My.Application.Info.DirectoryPath & "\" & My.Application.Info.Title & ".chm")
    End Sub

    ''' <summary>
    ''' メニュー・バージョン情報を選択
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub HelpVersionToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles HelpVersionToolStripMenuItem.Click
        frmAbout.ShowDialog()
    End Sub

#End Region

#Region "Response - コントロール制御"
    ''' <summary>
    ''' 停止ボタン - マウス固定
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub btnStop_MouseHover(ByVal sender As Object, ByVal e As EventArgs)
        'マウスポインタを標準に
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' レスポンス - ファイルに保存
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub tspButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tspButton1.Click
        ' SaveFileDialog クラスのインスタンスを作成
        Dim sfd As New SaveFileDialog()

        'タイトルを設定する
        sfd.Title = "レスポンスをファイルとして保存"
        '既に存在するファイル名が指定されたとき警告を表示する
        'デフォルトでTrueなので指定する必要はない
        sfd.OverwritePrompt = True
        'ダイアログを表示し、戻り値が [OK] の場合は、選択したファイルに名前を付けて保存する
        sfd.InitialDirectory = System.Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
        sfd.Filter = "HTMLファイル(*.html)|*.html|XMLファイル(*.xml)|*.xml|テキストファイル(*.txt)|*.txt|すべてのファイル(*.*)|*.*"
        sfd.FilterIndex = 1
        sfd.FileName = ""
        sfd.RestoreDirectory = True

        If sfd.ShowDialog() = DialogResult.OK Then
            'OKボタンがクリックされたとき、選択されたファイル名を表示する
            Try
                Using sw As New StreamWriter(sfd.FileName, False, Encoding.Default)
                    sw.Write(txtResponse.Text)
                End Using
                MessageBox.Show(sfd.FileName + " にで保存しました。", _
                                My.Application.Info.Title, _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
            Catch ex As Exception
                MessageBox.Show(ex.Message, _
                                My.Application.Info.Title, _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' レスポンス - ブラウザ表示
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub tspButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tspButton2.Click
        frmBrowser.ShowDialog()
    End Sub

#End Region

#Region "Request - Contextメニュー処理"
    ''' <summary>
    ''' 設定ファイル上書き保存
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub SaveToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripMenuItem.Click
        If (CheckUrl() = False) Then
            Exit Sub
        End If
        If (lblConfFile.Text = "（新規）") Then
            '新規ファイルの場合
            '処理（名前を付けて開く）
            Call SaveAsToolStripMenuItem_Click(sender, e)
        Else
            '上書き保存処理
            Call SaveConfiguration(lblConfFile.Text)
        End If
    End Sub

    ''' <summary>
    ''' 設定ファイル名前を付けて保存
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub SaveAsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveAsToolStripMenuItem.Click
        If (CheckUrl() = False) Then
            Exit Sub
        End If
        SaveFileDialog1.Title = "名前を付けて設定ファイルを保存"
        SaveFileDialog1.InitialDirectory = strPath
        SaveFileDialog1.Filter = "設定ファイル (*.xml)|*.xml|All files (*.*)|*.*"
        SaveFileDialog1.FilterIndex = 1
        SaveFileDialog1.FileName = ""
        SaveFileDialog1.RestoreDirectory = True

        If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            '設定ファイル保存
            Dim ret = SaveConfiguration(SaveFileDialog1.FileName)
            'ファイル保存処理に失敗した場合
            If (ret = False) Then
                Exit Sub
            End If

            '名前を付けて保存した設定ファイルのロード
            Call LoadConfiguration(SaveFileDialog1.FileName)
            strPath = Path.GetDirectoryName(SaveFileDialog1.FileName)
        End If
    End Sub

    ''' <summary>
    ''' 設定ファイルオープン
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub OpenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenToolStripMenuItem.Click
        If (blnModified = True) Then
            Select Case MessageBox.Show("設定が変更されています。設定を上書き保存しますか？", My.Application.Info.Title, MessageBoxButtons.YesNoCancel)
                Case Windows.Forms.DialogResult.Yes
                    'はい
                    If (lblConfFile.Text = "（新規）") Then
                        '新規ファイルの場合
                        'ファイル保存処理（名前を付けて開く）
                        Call SaveAsToolStripMenuItem_Click(sender, e)

                        'ファイル保存処理が取り消された場合
                        If (lblConfFile.Text = "（新規）") Then
                            Exit Sub
                        End If
                    Else
                        '上書き保存処理
                        Dim ret = SaveConfiguration(lblConfFile.Text)
                        'ファイル保存処理に失敗した場合
                        If (ret = False) Then
                            Exit Sub
                        End If
                    End If
                Case Windows.Forms.DialogResult.No
                    'いいえ
                Case Windows.Forms.DialogResult.Cancel
                    'キャンセル
                    '処理を中止する
                    Exit Sub
            End Select
        End If

        OpenFileDialog1.Title = "設定ファイルを開く"
        OpenFileDialog1.InitialDirectory = strPath
        OpenFileDialog1.Filter = "設定ファイル (*.xml)|*.xml|All files (*.*)|*.*"
        OpenFileDialog1.FilterIndex = 1
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.RestoreDirectory = True

        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            '設定ファイルのロード
            Call LoadConfiguration(OpenFileDialog1.FileName)
            strPath = Path.GetDirectoryName(OpenFileDialog1.FileName)
        End If
    End Sub

    ''' <summary>
    ''' 設定ファイル削除
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub DeleteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteToolStripMenuItem.Click
        If MessageBox.Show("本当に設定ファイル " & lblConfFile.Text & " を削除しますか？", My.Application.Info.Title, MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
            ' With an unsaved setup the label reads （新規）, which names no file unless one of that
            ' name exists in the current directory. That case ends in the message below.
            If System.IO.File.Exists(lblConfFile.Text) = True Then
                Try
                    System.IO.File.Delete(lblConfFile.Text)
                Catch ex As Exception
                    MessageBox.Show("設定ファイルを削除できませんでした！" & vbCrLf & ex.Message, My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End Try
            Else
                MessageBox.Show("削除しようとしている設定ファイルは存在しません！", _
                                My.Application.Info.Title, _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
            ' Reached only after a successful delete. The form is then cleared as it is for New.
            lblConfFile.Text = "（新規）"
            Call ClearConfiguration()
        End If
    End Sub

    ''' <summary>
    ''' 設定ファイル新規作成
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub NewToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewToolStripMenuItem.Click
        If (blnModified = True) Then
            Select Case MessageBox.Show("設定が変更されています。設定を上書き保存しますか？", My.Application.Info.Title, MessageBoxButtons.YesNoCancel)
                Case Windows.Forms.DialogResult.Yes
                    'はい
                    If (lblConfFile.Text = "（新規）") Then
                        '新規ファイルの場合
                        'ファイル保存処理（名前を付けて開く）
                        Call SaveAsToolStripMenuItem_Click(sender, e)

                        'ファイル保存処理が取り消された場合
                        If (lblConfFile.Text = "（新規）") Then
                            Exit Sub
                        End If
                    Else
                        '上書き保存処理
                        Dim ret = SaveConfiguration(lblConfFile.Text)
                        'ファイル保存処理に失敗した場合
                        If (ret = False) Then
                            Exit Sub
                        End If
                    End If
                Case Windows.Forms.DialogResult.No
                    'いいえ
                Case Windows.Forms.DialogResult.Cancel
                    'キャンセル
                    '処理を中止する
                    Exit Sub
            End Select
        End If
        lblConfFile.Text = "（新規）"
        ClearConfiguration()
    End Sub

#End Region

#Region "Request - ボタン制御"

    ''' <summary>
    ''' MENU - 開始
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub StartToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StartToolStripMenuItem.Click
        Dim strUrl = ""
        Dim strHttpMethod As String
        Dim strHttpPostData As String

        'URLの入力チェック
        If (txtUrl.Text = "") Then
            MessageBox.Show("URLを指定してください！", _
                            My.Application.Info.Title, _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            txtUrl.Focus()
            Exit Sub
        Else
            strUrl = Trim(txtUrl.Text)
        End If

        'メソッドの入力チェック
        strHttpMethod = ""
        If (cmbMethod.Text = "") Then
            MessageBox.Show("メソッドを指定してください！", _
                            My.Application.Info.Title, _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            cmbMethod.Focus()
            Exit Sub
        Else
            strHttpMethod = cmbMethod.Text
        End If

        'ヘッダーの入力チェック（テキスト入力）
        If (Trim(txtHeaders.Text) <> "") Then
            Dim ss() As String
            Dim j As Integer

            ' Every line must contain a colon, including blank lines between headers.
            ' SaveConfiguration, by contrast, skips blank lines.
            ' Lines end in CR LF, or in LF alone where the TextBox gives LF (Mono), so CR is dropped
            ' and the text is split on LF, here and wherever the typed headers are read.
            ss = Split(Replace(Trim(txtHeaders.Text), vbCr, ""), vbLf)
            If IsArray(ss) Then
                For j = 0 To UBound(ss)
                    If (InStr(ss(j), ":") = 0) Then
                        MessageBox.Show("Headerの書式が正しくありません！", _
                                        My.Application.Info.Title, _
                                        MessageBoxButtons.OK, _
                                        MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                        txtHeaders.Focus()
                        Exit Sub
                    End If
                Next
            End If

        End If

        blnProcess = True
        txtResponse.Text = ""

        strHttpPostData = ""
        ' Post data is built only for POST. For other methods the grid's rows are not sent even if
        ' the grid holds any.
        If (cmbMethod.Text = "POST") Then
            strHttpPostData = BuildPostData()
        End If

        ' The measured time covers header parsing, client setup and the round trip. It ends when
        ' the completion handler, or the success path of HttpRequestSync, stops the stopwatch.
        swt.Reset()
        tsStatusMessage.Text = Now() & " Started!"

        swt.Start()
        ' strMode comes from a loaded file's Mode element, and is "SYNC" for a setup from no file.
        If (strMode = "SYNC") Then
            Call HttpRequestSync(strUrl, strHttpMethod, strHttpPostData)
        ElseIf (strMode = "ASYNC") Then
            Call HttpRequestAsync(strUrl, strHttpMethod, strHttpPostData)
        End If
    End Sub

    ''' <summary>
    ''' MENU - 中止
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub StopToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StopToolStripMenuItem.Click
        blnProcess = False
        '非同期リクエストを中止（完了ハンドラが中止を報告する）
        wc.CancelAsync()
    End Sub

#Region "Request - コントロール処理"
    ''' <summary>
    ''' 開始ボタン
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub btnStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStart.Click
        StartToolStripMenuItem_Click(sender, e)
    End Sub

    ''' <summary>
    ''' 停止ボタン
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub btnStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStop.Click
        StopToolStripMenuItem_Click(sender, e)

    End Sub

    ''' <summary>
    ''' Newボタン
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub btnFileNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFileNew.Click
        NewToolStripMenuItem_Click(sender, e)

    End Sub

    ''' <summary>
    ''' 設定ファイルオープン
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub btnFileOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFileOpen.Click
        OpenToolStripMenuItem_Click(sender, e)
    End Sub

    ''' <summary>
    ''' 設定ファイル上書き保存
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub btnFileSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFileSave.Click
        SaveToolStripMenuItem_Click(sender, e)
    End Sub

    ''' <summary>
    ''' 設定ファイル名前を付けて保存
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub btnFileSaveAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFileSaveAs.Click
        SaveAsToolStripMenuItem_Click(sender, e)
    End Sub

    ''' <summary>
    ''' 設定ファイル削除ボタン
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub btnFileDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFileDelete.Click
        DeleteToolStripMenuItem_Click(sender, e)
    End Sub

#End Region

#End Region
    
    ''' <summary>
    ''' URL変更
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub txtUrl_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtUrl.TextChanged
        blnModified = True
    End Sub

    ''' <summary>
    ''' Method変更
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub cmbMethod_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbMethod.SelectedIndexChanged
        blnModified = True
        ' Besides toggling visibility, this decides whether SaveConfiguration writes the grid's
        ' Data rows.
        If (cmbMethod.SelectedItem = "POST") Then
            lblData.Visible = True
            dgvData.Visible = True
        Else
            lblData.Visible = False
            dgvData.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' HTTPヘッダー　名称選択
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub lstHeaders_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstHeaders.SelectedIndexChanged
        blnModified = True
    End Sub

    ''' <summary>
    ''' HTTPヘッダー　名称＋データ
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub txtHeaders_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtHeaders.TextChanged
        blnModified = True
    End Sub

    ''' <summary>
    ''' POSTデータ　選択
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub dgvData_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvData.CellValueChanged
        blnModified = True
    End Sub

    
End Class
