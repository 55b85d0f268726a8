Imports System.Reflection
Imports RESTRunPro

''' <summary>
''' テスト用の利用者役。frmMain を開き、モーダル・ダイアログが開くたびに答える。
''' メッセージ・ボックスは本文を Messages に記録して Answers（既定は OK）で、ファイル・ダイアログは
''' Files のファイル名（なければキャンセル）で、その他の画面は Steps の操作（なければキャンセル）で閉じる。
''' </summary>
Public Module Ui
    ''' <summary>
    ''' These queues are shared by every test. UiTest clears them before each test.
    ''' </summary>
    Public Messages As New List(Of String)
    Public Answers As New Queue(Of DialogResult)
    Public Files As New Queue(Of String)
    Public Steps As New Queue(Of Action(Of Form))
    ''' <summary>
    ''' This Windows Forms timer ticks on the UI thread every 50 ms and answers any open modal
    ''' dialog.
    ''' </summary>
    Private WithEvents tmr As New Timer With {.Interval = 50}
    Private Const Hidden = BindingFlags.NonPublic Or BindingFlags.Instance

    ''' <summary>
    ''' 前回の設定ファイル（conf、Nothing なら保存済みのまま）を記録して、プログラムと同じ既定インスタンスの frmMain を開く
    ''' </summary>
    Public Function StartMain(Optional ByVal conf As String = "") As frmMain
        ' The default empty string means no previous file, while Nothing keeps whatever is stored.
        If conf IsNot Nothing Then RESTRunPro.My.MySettings.Default.CONFFILE = conf
        ' Clearing the default instance makes the next read create a new frmMain, so each start
        ' runs Load afresh.
        RESTRunPro.My.MyProject.Forms.frmMain = Nothing
        Dim f = RESTRunPro.My.MyProject.Forms.frmMain
        tmr.Start()
        ' Show, not ShowDialog, returns control to the test. Dialogs opened during Load are
        ' answered by the timer.
        f.Show()
        Return f
    End Function

    ''' <summary>
    ''' 一時フォルダの新しいファイル名
    ''' </summary>
    Public Function NewPath(Optional ByVal ext As String = ".xml") As String
        Return IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName() & ext)
    End Function

    ''' <summary>
    ''' Http 要素の中身から設定ファイルを作る
    ''' </summary>
    Public Function WriteConf(ByVal body As String) As String
        Dim path = NewPath()
        IO.File.WriteAllText(path, "<Http>" & body & "</Http>")
        Return path
    End Function

    ''' <summary>
    ''' frmMain の Private なメソッドを呼ぶ
    ''' </summary>
    Public Function Invoke(ByVal f As frmMain, ByVal name As String, ParamArray args() As Object) As Object
        ' This finds a non-public instance method by name and passes args as given.
        Return GetType(frmMain).GetMethod(name, Hidden).Invoke(f, args)
    End Function

    ''' <summary>
    ''' 条件が満たされるまでメッセージを処理しながら待つ
    ''' </summary>
    Public Sub WaitFor(ByVal cond As Func(Of Boolean))
        Dim sw = Stopwatch.StartNew()
        Do Until cond()
            ' The wait fails the test after 20 seconds.
            Assert.True(sw.ElapsedMilliseconds < 20000, "timed out")
            ' DoEvents lets timer ticks and queued UI calls run while waiting.
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
    End Sub

    Private Sub tmr_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmr.Tick
        ' The most recently opened modal form is the one answered.
        Dim dlg = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(x) x.Modal)
        If dlg Is Nothing Then Return
        ' A message box is recognised by its private msgbox_text field. Other dialogs do not have
        ' it.
        Dim text = dlg.GetType().GetField("msgbox_text", Hidden)
        If text IsNot Nothing Then
            Messages.Add(text.GetValue(dlg))
            ' Setting DialogResult closes the modal message box with that answer.
            dlg.DialogResult = If(Answers.Count > 0, Answers.Dequeue(), DialogResult.OK)
            Return
        End If
        ' Mono のタイマーは Tick の中で開いたダイアログには Tick しないので、操作は後から流す
        If busy Then Return
        busy = True
        ' BeginInvoke runs the answer after this Tick returns, so dialogs it opens are seen by
        ' later ticks.
        dlg.BeginInvoke(Sub()
                            Try
                                Answer(dlg)
                            Finally
                                busy = False
                            End Try
                        End Sub)
    End Sub

    Private busy As Boolean

    Private Sub Answer(ByVal dlg As Form)
        ' The file dialog's form keeps the FileDialog in its owner field. The name box and buttons
        ' are private fields of FileDialog.
        If dlg.GetType().Name = "DialogForm" Then
            Dim fd = dlg.GetType().GetField("owner", Hidden).GetValue(dlg)
            Dim field = Function(n As String) GetType(FileDialog).GetField(n, Hidden).GetValue(fd)
            If Files.Count > 0 Then
                CType(field("fileNameComboBox"), ComboBox).Text = Files.Dequeue()
                CType(field("openSaveButton"), Button).PerformClick()
            Else
                CType(field("cancelButton"), Button).PerformClick()
            End If
        ElseIf Steps.Count > 0 Then
            ' The step receives the dialog and must close it itself.
            Steps.Dequeue()(dlg)
        Else
            ' With no step queued, the dialog is cancelled.
            dlg.DialogResult = DialogResult.Cancel
        End If
    End Sub
End Module

''' <summary>
''' 各テストの前に、前のテストの答えを消し、作業フォルダをテストの出力フォルダ（環境ファイルのある所）にする
''' </summary>
Public MustInherit Class UiTest
    Public Sub New()
        ' Leftover answers from an earlier test would otherwise be used by this one.
        Messages.Clear() : Answers.Clear() : Files.Clear() : Steps.Clear()
        ' This is reset because a test may move the working directory to read other environment
        ' files.
        Environment.CurrentDirectory = AppDomain.CurrentDomain.BaseDirectory
    End Sub
End Class
