<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBrowser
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
    Me.wbBrowser = New System.Windows.Forms.WebBrowser()
    Me.SuspendLayout()
    '
    'wbBrowser
    '
    Me.wbBrowser.Dock = System.Windows.Forms.DockStyle.Fill
    Me.wbBrowser.Location = New System.Drawing.Point(0, 0)
    Me.wbBrowser.Name = "wbBrowser"
    Me.wbBrowser.Size = New System.Drawing.Size(784, 561)
    Me.wbBrowser.TabIndex = 0
    '
    'frmBrowser
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(784, 561)
    Me.Controls.Add(Me.wbBrowser)
    Me.Name = "frmBrowser"
    Me.ShowInTaskbar = False
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    Me.Text = "ブラウザ表示"
    Me.ResumeLayout(False)

  End Sub
    Friend WithEvents wbBrowser As System.Windows.Forms.WebBrowser

End Class
