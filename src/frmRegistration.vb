''' <summary>
''' ユーザー登録画面。frmMain_Load が、登録済みのユーザー名とパスワードがない間だけ表示する。
''' </summary>
Public Class frmRegistration

    ''' <summary>
    ''' 登録ボタン
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub btnRegister_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRegister.Click
        '入力チェック
        If (Trim(txtName.Text) = "") Or (txtPassword.Text = "") Then
            ' Only the name is trimmed before the emptiness check, so a password made only of
            ' spaces passes here and is judged by CheckRegistration.
            MessageBox.Show("ユーザー名とパスワードを入力してください！", _
                            My.Application.Info.Title, _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        'レジストレーション・チェック
        If (basRegistration.CheckRegistration(txtName.Text, txtPassword.Text) = False) Then
            ' The untrimmed name and password are what CheckRegistration checks and what is then
            ' stored.
            MessageBox.Show("ユーザー名またはパスワードが正しくありません！", _
                            My.Application.Info.Title, _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        '登録情報を保存
        basRegistration.strRegistrationName = txtName.Text
        ' The pair is kept in two places: the module fields for the running session, and the user
        ' settings, which Save writes so the next start finds a registration and skips this form.
        basRegistration.strRegistrationPassword = txtPassword.Text
        My.Settings.REGISTRATIONNAME = txtName.Text
        My.Settings.REGISTRATIONPASSWORD = txtPassword.Text
        My.Settings.Save()

        ' Setting DialogResult to OK before closing lets the caller tell a completed registration
        ' from the form being cancelled or closed.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

End Class
