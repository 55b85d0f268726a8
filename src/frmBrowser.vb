''' <summary>
''' ブラウザ表示画面。frmMain のレスポンスを HTML 文書としてブラウザ・コントロールに渡す。
''' </summary>
Public Class frmBrowser

    ''' <summary>
    ''' ブラウザ表示画面ロード
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub frmBrowser_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        wbBrowser.DocumentText = frmMain.txtResponse.Text
    End Sub

End Class
