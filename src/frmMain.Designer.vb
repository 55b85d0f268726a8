<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
    Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
    Me.tsStatusComputer = New System.Windows.Forms.ToolStripStatusLabel()
    Me.tsStatusMessage = New System.Windows.Forms.ToolStripStatusLabel()
    Me.grpReponse = New System.Windows.Forms.GroupBox()
    Me.tspReponse = New System.Windows.Forms.ToolStrip()
    Me.tspButton1 = New System.Windows.Forms.ToolStripButton()
    Me.tspButton2 = New System.Windows.Forms.ToolStripButton()
    Me.txtResponse = New System.Windows.Forms.TextBox()
    Me.mnuMain = New System.Windows.Forms.MenuStrip()
    Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.StartToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.StopToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
    Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.ConfToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.NewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.OpenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.SaveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.SaveAsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.DeleteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.HelpTopicsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.mnuHelpItemSeparator1 = New System.Windows.Forms.ToolStripSeparator()
    Me.HelpVersionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
    Me.grpRequest = New System.Windows.Forms.GroupBox()
    Me.grpConfiguration = New System.Windows.Forms.GroupBox()
    Me.dgvData = New System.Windows.Forms.DataGridView()
    Me.colName = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.colValue = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.Label6 = New System.Windows.Forms.Label()
    Me.lstHeaders = New System.Windows.Forms.ListBox()
    Me.txtHeaders = New System.Windows.Forms.TextBox()
    Me.Label5 = New System.Windows.Forms.Label()
    Me.cmbMethod = New System.Windows.Forms.ComboBox()
    Me.Label2 = New System.Windows.Forms.Label()
    Me.txtUrl = New System.Windows.Forms.TextBox()
    Me.Label3 = New System.Windows.Forms.Label()
    Me.lblData = New System.Windows.Forms.Label()
    Me.btnFileDelete = New System.Windows.Forms.Button()
    Me.btnFileSaveAs = New System.Windows.Forms.Button()
    Me.lblConfFile = New System.Windows.Forms.Label()
    Me.Label1 = New System.Windows.Forms.Label()
    Me.btnFileNew = New System.Windows.Forms.Button()
    Me.btnFileSave = New System.Windows.Forms.Button()
    Me.btnFileOpen = New System.Windows.Forms.Button()
    Me.btnStart = New System.Windows.Forms.Button()
    Me.btnStop = New System.Windows.Forms.Button()
    Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
    Me.StatusStrip1.SuspendLayout()
    Me.grpReponse.SuspendLayout()
    Me.tspReponse.SuspendLayout()
    Me.mnuMain.SuspendLayout()
    Me.grpRequest.SuspendLayout()
    Me.grpConfiguration.SuspendLayout()
    CType(Me.dgvData, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'StatusStrip1
    '
    Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsStatusComputer, Me.tsStatusMessage})
    Me.StatusStrip1.Location = New System.Drawing.Point(0, 605)
    Me.StatusStrip1.Name = "StatusStrip1"
    Me.StatusStrip1.Size = New System.Drawing.Size(917, 22)
    Me.StatusStrip1.SizingGrip = False
    Me.StatusStrip1.TabIndex = 9
    Me.StatusStrip1.Text = "StatusStrip1"
    '
    'tsStatusComputer
    '
    Me.tsStatusComputer.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
    Me.tsStatusComputer.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
    Me.tsStatusComputer.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
    Me.tsStatusComputer.Name = "tsStatusComputer"
    Me.tsStatusComputer.Size = New System.Drawing.Size(101, 17)
    Me.tsStatusComputer.Text = "tsStatusComputer"
    '
    'tsStatusMessage
    '
    Me.tsStatusMessage.Name = "tsStatusMessage"
    Me.tsStatusMessage.Size = New System.Drawing.Size(801, 17)
    Me.tsStatusMessage.Spring = True
    Me.tsStatusMessage.Text = "tsStatusMessage"
    '
    'grpReponse
    '
    Me.grpReponse.Controls.Add(Me.tspReponse)
    Me.grpReponse.Controls.Add(Me.txtResponse)
    Me.grpReponse.Location = New System.Drawing.Point(471, 37)
    Me.grpReponse.Name = "grpReponse"
    Me.grpReponse.Size = New System.Drawing.Size(434, 555)
    Me.grpReponse.TabIndex = 18
    Me.grpReponse.TabStop = False
    Me.grpReponse.Text = "レスポンス"
    '
    'tspReponse
    '
    Me.tspReponse.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tspButton1, Me.tspButton2})
    Me.tspReponse.Location = New System.Drawing.Point(3, 15)
    Me.tspReponse.Name = "tspReponse"
    Me.tspReponse.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
    Me.tspReponse.Size = New System.Drawing.Size(428, 25)
    Me.tspReponse.TabIndex = 9
    Me.tspReponse.Text = "ToolStrip1"
    '
    'tspButton1
    '
    Me.tspButton1.Image = My.Resources.Resources.saveashtml
    Me.tspButton1.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.tspButton1.Name = "tspButton1"
    Me.tspButton1.Size = New System.Drawing.Size(92, 22)
    Me.tspButton1.Text = "ファイルに保存"
    '
    'tspButton2
    '
    Me.tspButton2.Image = My.Resources.Resources.internet
    Me.tspButton2.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.tspButton2.Name = "tspButton2"
    Me.tspButton2.Size = New System.Drawing.Size(85, 22)
    Me.tspButton2.Text = "ブラウザ表示"
    '
    'txtResponse
    '
    Me.txtResponse.Location = New System.Drawing.Point(8, 55)
    Me.txtResponse.Multiline = True
    Me.txtResponse.Name = "txtResponse"
    Me.txtResponse.ReadOnly = True
    Me.txtResponse.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
    Me.txtResponse.Size = New System.Drawing.Size(418, 489)
    Me.txtResponse.TabIndex = 7
    Me.txtResponse.TabStop = False
    '
    'mnuMain
    '
    Me.mnuMain.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
    Me.mnuMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.ConfToolStripMenuItem, Me.HelpToolStripMenuItem})
    Me.mnuMain.Location = New System.Drawing.Point(0, 0)
    Me.mnuMain.Name = "mnuMain"
    Me.mnuMain.Size = New System.Drawing.Size(917, 24)
    Me.mnuMain.TabIndex = 19
    '
    'FileToolStripMenuItem
    '
    Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StartToolStripMenuItem, Me.StopToolStripMenuItem, Me.ToolStripSeparator1, Me.ExitToolStripMenuItem})
    Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
    Me.FileToolStripMenuItem.Size = New System.Drawing.Size(66, 20)
    Me.FileToolStripMenuItem.Text = "ファイル(&F)"
    '
    'StartToolStripMenuItem
    '
    Me.StartToolStripMenuItem.Image = My.Resources.Resources.execute
    Me.StartToolStripMenuItem.Name = "StartToolStripMenuItem"
    Me.StartToolStripMenuItem.Size = New System.Drawing.Size(116, 22)
    Me.StartToolStripMenuItem.Text = "開始(&S)"
    '
    'StopToolStripMenuItem
    '
    Me.StopToolStripMenuItem.Image = My.Resources.Resources.cancel
    Me.StopToolStripMenuItem.Name = "StopToolStripMenuItem"
    Me.StopToolStripMenuItem.Size = New System.Drawing.Size(116, 22)
    Me.StopToolStripMenuItem.Text = "中止(&Q)"
    '
    'ToolStripSeparator1
    '
    Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
    Me.ToolStripSeparator1.Size = New System.Drawing.Size(113, 6)
    '
    'ExitToolStripMenuItem
    '
    Me.ExitToolStripMenuItem.Image = My.Resources.Resources.pgm_exit
    Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
    Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(116, 22)
    Me.ExitToolStripMenuItem.Text = "終了(&X)"
    '
    'ConfToolStripMenuItem
    '
    Me.ConfToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewToolStripMenuItem, Me.OpenToolStripMenuItem, Me.SaveToolStripMenuItem, Me.SaveAsToolStripMenuItem, Me.DeleteToolStripMenuItem})
    Me.ConfToolStripMenuItem.Name = "ConfToolStripMenuItem"
    Me.ConfToolStripMenuItem.Size = New System.Drawing.Size(91, 20)
    Me.ConfToolStripMenuItem.Text = "設定ファイル(&C)"
    '
    'NewToolStripMenuItem
    '
    Me.NewToolStripMenuItem.Image = My.Resources.Resources.file_new
    Me.NewToolStripMenuItem.Name = "NewToolStripMenuItem"
    Me.NewToolStripMenuItem.Size = New System.Drawing.Size(186, 22)
    Me.NewToolStripMenuItem.Text = "新規作成(&N)..."
    '
    'OpenToolStripMenuItem
    '
    Me.OpenToolStripMenuItem.Image = My.Resources.Resources.open
    Me.OpenToolStripMenuItem.Name = "OpenToolStripMenuItem"
    Me.OpenToolStripMenuItem.Size = New System.Drawing.Size(186, 22)
    Me.OpenToolStripMenuItem.Text = "開く(&O)..."
    '
    'SaveToolStripMenuItem
    '
    Me.SaveToolStripMenuItem.Image = My.Resources.Resources.save
    Me.SaveToolStripMenuItem.Name = "SaveToolStripMenuItem"
    Me.SaveToolStripMenuItem.Size = New System.Drawing.Size(186, 22)
    Me.SaveToolStripMenuItem.Text = "上書き保存(&S)"
    '
    'SaveAsToolStripMenuItem
    '
    Me.SaveAsToolStripMenuItem.Image = My.Resources.Resources.save_as
    Me.SaveAsToolStripMenuItem.Name = "SaveAsToolStripMenuItem"
    Me.SaveAsToolStripMenuItem.Size = New System.Drawing.Size(186, 22)
    Me.SaveAsToolStripMenuItem.Text = "名前を付けて保存(&A)..."
    '
    'DeleteToolStripMenuItem
    '
    Me.DeleteToolStripMenuItem.Image = My.Resources.Resources.delete
    Me.DeleteToolStripMenuItem.Name = "DeleteToolStripMenuItem"
    Me.DeleteToolStripMenuItem.Size = New System.Drawing.Size(186, 22)
    Me.DeleteToolStripMenuItem.Text = "削除(&D)"
    '
    'HelpToolStripMenuItem
    '
    Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HelpTopicsToolStripMenuItem, Me.mnuHelpItemSeparator1, Me.HelpVersionToolStripMenuItem})
    Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
    Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(62, 20)
    Me.HelpToolStripMenuItem.Text = "ヘルプ(&H)"
    '
    'HelpTopicsToolStripMenuItem
    '
    Me.HelpTopicsToolStripMenuItem.Image = My.Resources.Resources.help
    Me.HelpTopicsToolStripMenuItem.Name = "HelpTopicsToolStripMenuItem"
    Me.HelpTopicsToolStripMenuItem.Size = New System.Drawing.Size(161, 22)
    Me.HelpTopicsToolStripMenuItem.Text = "トピックの検索(&H)"
    '
    'mnuHelpItemSeparator1
    '
    Me.mnuHelpItemSeparator1.Name = "mnuHelpItemSeparator1"
    Me.mnuHelpItemSeparator1.Size = New System.Drawing.Size(158, 6)
    '
    'HelpVersionToolStripMenuItem
    '
    Me.HelpVersionToolStripMenuItem.Name = "HelpVersionToolStripMenuItem"
    Me.HelpVersionToolStripMenuItem.Size = New System.Drawing.Size(161, 22)
    Me.HelpVersionToolStripMenuItem.Text = "バージョン情報(&A)"
    '
    'OpenFileDialog1
    '
    Me.OpenFileDialog1.FileName = "OpenFileDialog1"
    '
    'grpRequest
    '
    Me.grpRequest.Controls.Add(Me.grpConfiguration)
    Me.grpRequest.Controls.Add(Me.btnFileDelete)
    Me.grpRequest.Controls.Add(Me.btnFileSaveAs)
    Me.grpRequest.Controls.Add(Me.lblConfFile)
    Me.grpRequest.Controls.Add(Me.Label1)
    Me.grpRequest.Controls.Add(Me.btnFileNew)
    Me.grpRequest.Controls.Add(Me.btnFileSave)
    Me.grpRequest.Controls.Add(Me.btnFileOpen)
    Me.grpRequest.Controls.Add(Me.btnStart)
    Me.grpRequest.Controls.Add(Me.btnStop)
    Me.grpRequest.Location = New System.Drawing.Point(12, 37)
    Me.grpRequest.Name = "grpRequest"
    Me.grpRequest.Size = New System.Drawing.Size(445, 555)
    Me.grpRequest.TabIndex = 20
    Me.grpRequest.TabStop = False
    Me.grpRequest.Text = "リクエスト"
    '
    'grpConfiguration
    '
    Me.grpConfiguration.Controls.Add(Me.dgvData)
    Me.grpConfiguration.Controls.Add(Me.Label6)
    Me.grpConfiguration.Controls.Add(Me.lstHeaders)
    Me.grpConfiguration.Controls.Add(Me.txtHeaders)
    Me.grpConfiguration.Controls.Add(Me.Label5)
    Me.grpConfiguration.Controls.Add(Me.cmbMethod)
    Me.grpConfiguration.Controls.Add(Me.Label2)
    Me.grpConfiguration.Controls.Add(Me.txtUrl)
    Me.grpConfiguration.Controls.Add(Me.Label3)
    Me.grpConfiguration.Controls.Add(Me.lblData)
    Me.grpConfiguration.Location = New System.Drawing.Point(8, 88)
    Me.grpConfiguration.Name = "grpConfiguration"
    Me.grpConfiguration.Size = New System.Drawing.Size(427, 456)
    Me.grpConfiguration.TabIndex = 43
    Me.grpConfiguration.TabStop = False
    Me.grpConfiguration.Text = "設定"
    '
    'dgvData
    '
    Me.dgvData.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
    Me.dgvData.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
    Me.dgvData.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colName, Me.colValue})
    Me.dgvData.Location = New System.Drawing.Point(55, 254)
    Me.dgvData.Name = "dgvData"
    Me.dgvData.RowHeadersWidth = 30
    Me.dgvData.RowTemplate.Height = 21
    Me.dgvData.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
    Me.dgvData.Size = New System.Drawing.Size(362, 187)
    Me.dgvData.TabIndex = 4
    '
    'colName
    '
    Me.colName.HeaderText = "Name"
    Me.colName.Name = "colName"
    Me.colName.Width = 80
    '
    'colValue
    '
    Me.colValue.HeaderText = "Value"
    Me.colValue.Name = "colValue"
    Me.colValue.Width = 234
    '
    'Label6
    '
    Me.Label6.Location = New System.Drawing.Point(6, 210)
    Me.Label6.Name = "Label6"
    Me.Label6.Size = New System.Drawing.Size(47, 29)
    Me.Label6.TabIndex = 26
    Me.Label6.Text = "Headers" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " (追加)"
    '
    'lstHeaders
    '
    Me.lstHeaders.FormattingEnabled = True
    Me.lstHeaders.HorizontalScrollbar = True
    Me.lstHeaders.ItemHeight = 12
    Me.lstHeaders.Location = New System.Drawing.Point(54, 75)
    Me.lstHeaders.Name = "lstHeaders"
    Me.lstHeaders.ScrollAlwaysVisible = True
    Me.lstHeaders.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
    Me.lstHeaders.Size = New System.Drawing.Size(362, 124)
    Me.lstHeaders.TabIndex = 2
    '
    'txtHeaders
    '
    Me.txtHeaders.Location = New System.Drawing.Point(54, 207)
    Me.txtHeaders.Multiline = True
    Me.txtHeaders.Name = "txtHeaders"
    Me.txtHeaders.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
    Me.txtHeaders.Size = New System.Drawing.Size(362, 41)
    Me.txtHeaders.TabIndex = 3
    '
    'Label5
    '
    Me.Label5.Location = New System.Drawing.Point(6, 72)
    Me.Label5.Name = "Label5"
    Me.Label5.Size = New System.Drawing.Size(47, 70)
    Me.Label5.TabIndex = 21
    Me.Label5.Text = "Headers" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "（複数" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " 選択" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " 可能）"
    '
    'cmbMethod
    '
    Me.cmbMethod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cmbMethod.FormattingEnabled = True
    Me.cmbMethod.Location = New System.Drawing.Point(54, 49)
    Me.cmbMethod.Name = "cmbMethod"
    Me.cmbMethod.Size = New System.Drawing.Size(107, 20)
    Me.cmbMethod.TabIndex = 1
    '
    'Label2
    '
    Me.Label2.AutoSize = True
    Me.Label2.Location = New System.Drawing.Point(6, 52)
    Me.Label2.Name = "Label2"
    Me.Label2.Size = New System.Drawing.Size(42, 12)
    Me.Label2.TabIndex = 19
    Me.Label2.Text = "Method"
    '
    'txtUrl
    '
    Me.txtUrl.Location = New System.Drawing.Point(54, 12)
    Me.txtUrl.Multiline = True
    Me.txtUrl.Name = "txtUrl"
    Me.txtUrl.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
    Me.txtUrl.Size = New System.Drawing.Size(282, 31)
    Me.txtUrl.TabIndex = 0
    '
    'Label3
    '
    Me.Label3.AutoSize = True
    Me.Label3.Location = New System.Drawing.Point(6, 15)
    Me.Label3.Name = "Label3"
    Me.Label3.Size = New System.Drawing.Size(27, 12)
    Me.Label3.TabIndex = 18
    Me.Label3.Text = "URL"
    '
    'lblData
    '
    Me.lblData.AutoSize = True
    Me.lblData.Location = New System.Drawing.Point(6, 254)
    Me.lblData.Name = "lblData"
    Me.lblData.Size = New System.Drawing.Size(29, 24)
    Me.lblData.TabIndex = 17
    Me.lblData.Text = "Post" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Data"
    '
    'btnFileDelete
    '
    Me.btnFileDelete.Image = My.Resources.Resources.delete
    Me.btnFileDelete.Location = New System.Drawing.Point(148, 15)
    Me.btnFileDelete.Name = "btnFileDelete"
    Me.btnFileDelete.Size = New System.Drawing.Size(29, 25)
    Me.btnFileDelete.TabIndex = 42
    Me.btnFileDelete.UseVisualStyleBackColor = True
    '
    'btnFileSaveAs
    '
    Me.btnFileSaveAs.Image = My.Resources.Resources.save_as
    Me.btnFileSaveAs.Location = New System.Drawing.Point(113, 15)
    Me.btnFileSaveAs.Name = "btnFileSaveAs"
    Me.btnFileSaveAs.Size = New System.Drawing.Size(29, 25)
    Me.btnFileSaveAs.TabIndex = 41
    Me.btnFileSaveAs.UseVisualStyleBackColor = True
    '
    'lblConfFile
    '
    Me.lblConfFile.Location = New System.Drawing.Point(8, 58)
    Me.lblConfFile.Name = "lblConfFile"
    Me.lblConfFile.Size = New System.Drawing.Size(336, 27)
    Me.lblConfFile.TabIndex = 40
    Me.lblConfFile.Text = "（新規）"
    '
    'Label1
    '
    Me.Label1.AutoSize = True
    Me.Label1.Location = New System.Drawing.Point(8, 46)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(69, 12)
    Me.Label1.TabIndex = 39
    Me.Label1.Text = "設定ファイル："
    '
    'btnFileNew
    '
    Me.btnFileNew.Image = CType(resources.GetObject("btnFileNew.Image"), System.Drawing.Image)
    Me.btnFileNew.Location = New System.Drawing.Point(8, 15)
    Me.btnFileNew.Name = "btnFileNew"
    Me.btnFileNew.Size = New System.Drawing.Size(29, 25)
    Me.btnFileNew.TabIndex = 38
    Me.btnFileNew.UseVisualStyleBackColor = True
    '
    'btnFileSave
    '
    Me.btnFileSave.Image = My.Resources.Resources.save
    Me.btnFileSave.Location = New System.Drawing.Point(78, 15)
    Me.btnFileSave.Name = "btnFileSave"
    Me.btnFileSave.Size = New System.Drawing.Size(29, 25)
    Me.btnFileSave.TabIndex = 37
    Me.btnFileSave.UseVisualStyleBackColor = True
    '
    'btnFileOpen
    '
    Me.btnFileOpen.Image = CType(resources.GetObject("btnFileOpen.Image"), System.Drawing.Image)
    Me.btnFileOpen.Location = New System.Drawing.Point(43, 15)
    Me.btnFileOpen.Name = "btnFileOpen"
    Me.btnFileOpen.Size = New System.Drawing.Size(29, 25)
    Me.btnFileOpen.TabIndex = 36
    Me.btnFileOpen.UseVisualStyleBackColor = True
    '
    'btnStart
    '
    Me.btnStart.Image = My.Resources.Resources.execute
    Me.btnStart.Location = New System.Drawing.Point(350, 19)
    Me.btnStart.Name = "btnStart"
    Me.btnStart.Size = New System.Drawing.Size(85, 30)
    Me.btnStart.TabIndex = 34
    Me.btnStart.Text = "開始(&S)"
    Me.btnStart.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
    Me.btnStart.UseVisualStyleBackColor = True
    '
    'btnStop
    '
    Me.btnStop.Cursor = System.Windows.Forms.Cursors.Default
    Me.btnStop.Image = My.Resources.Resources.cancel
    Me.btnStop.Location = New System.Drawing.Point(350, 55)
    Me.btnStop.Name = "btnStop"
    Me.btnStop.Size = New System.Drawing.Size(85, 30)
    Me.btnStop.TabIndex = 35
    Me.btnStop.Text = "中止（&Q)"
    Me.btnStop.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
    Me.btnStop.UseVisualStyleBackColor = True
    '
    'frmMain
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(917, 627)
    Me.Controls.Add(Me.grpRequest)
    Me.Controls.Add(Me.grpReponse)
    Me.Controls.Add(Me.StatusStrip1)
    Me.Controls.Add(Me.mnuMain)
    Me.DataBindings.Add(New System.Windows.Forms.Binding("Location", My.MySettings.Default, "Pos", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
    Me.HelpButton = True
    Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
    Me.Location = My.MySettings.Default.Pos
    Me.MainMenuStrip = Me.mnuMain
    Me.MaximizeBox = False
    Me.Name = "frmMain"
    Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
    Me.Text = "RESTRunPro"
    Me.StatusStrip1.ResumeLayout(False)
    Me.StatusStrip1.PerformLayout()
    Me.grpReponse.ResumeLayout(False)
    Me.grpReponse.PerformLayout()
    Me.tspReponse.ResumeLayout(False)
    Me.tspReponse.PerformLayout()
    Me.mnuMain.ResumeLayout(False)
    Me.mnuMain.PerformLayout()
    Me.grpRequest.ResumeLayout(False)
    Me.grpRequest.PerformLayout()
    Me.grpConfiguration.ResumeLayout(False)
    Me.grpConfiguration.PerformLayout()
    CType(Me.dgvData, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents tsStatusComputer As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tsStatusMessage As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents grpReponse As System.Windows.Forms.GroupBox
    Friend WithEvents txtResponse As System.Windows.Forms.TextBox
    Friend WithEvents mnuMain As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpTopicsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHelpItemSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents HelpVersionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tspReponse As System.Windows.Forms.ToolStrip
    Friend WithEvents tspButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents tspButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents StartToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StopToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ConfToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveAsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents grpRequest As System.Windows.Forms.GroupBox
    Friend WithEvents btnFileDelete As System.Windows.Forms.Button
    Friend WithEvents btnFileSaveAs As System.Windows.Forms.Button
    Friend WithEvents lblConfFile As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnFileNew As System.Windows.Forms.Button
    Friend WithEvents btnFileSave As System.Windows.Forms.Button
    Friend WithEvents btnFileOpen As System.Windows.Forms.Button
    Friend WithEvents btnStart As System.Windows.Forms.Button
    Friend WithEvents btnStop As System.Windows.Forms.Button
    Friend WithEvents grpConfiguration As System.Windows.Forms.GroupBox
    Friend WithEvents dgvData As System.Windows.Forms.DataGridView
    Friend WithEvents colName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colValue As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lstHeaders As System.Windows.Forms.ListBox
    Friend WithEvents txtHeaders As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cmbMethod As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtUrl As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblData As System.Windows.Forms.Label
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog

End Class
