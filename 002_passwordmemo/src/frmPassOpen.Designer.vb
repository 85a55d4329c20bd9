<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPassOpen
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.TextBox2 = New System.Windows.Forms.TextBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.Label3.Location = New System.Drawing.Point(12, 9)
        Me.Label3.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 36)
        Me.Label1.AutoSize = True
        Me.Label1.Text = "ID"
        Me.TextBox1.Location = New System.Drawing.Point(90, 33)
        Me.TextBox1.Size = New System.Drawing.Size(185, 19)
        Me.Label2.Location = New System.Drawing.Point(12, 61)
        Me.Label2.AutoSize = True
        Me.Label2.Text = "パスワード"
        Me.TextBox2.Location = New System.Drawing.Point(90, 58)
        Me.TextBox2.Size = New System.Drawing.Size(185, 19)
        Me.TextBox2.PasswordChar = "*"c
        Me.Button1.Location = New System.Drawing.Point(119, 90)
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.Text = "ログイン"
        Me.Button2.Location = New System.Drawing.Point(200, 90)
        Me.Button2.Size = New System.Drawing.Size(75, 23)
        Me.Button2.Text = "キャンセル"
        Me.AcceptButton = Me.Button1
        Me.CancelButton = Me.Button2
        Me.ClientSize = New System.Drawing.Size(290, 125)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label3, Me.Label1, Me.TextBox1, Me.Label2, Me.TextBox2, Me.Button1, Me.Button2})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "パスワードメモ ログイン"
    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
End Class
