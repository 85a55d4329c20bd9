Imports System.Data.OleDb

''' <summary>
''' Registers a record of tab 0 (Webサイト1) into PPP; closing reloads ListView1 and its count.
''' </summary>
Public Class Form2

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub Form2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The main form's combo text is a percentage, so "80" gives an opacity of 0.8. If the
            ' text is not numeric, CDbl throws, the password masking and the category load below
            ' are skipped, and the error is logged.
            Me.Opacity = CDbl(Form.ToolStripComboBox3.Text) / 100
            ' strOpenTouroku is ordinal 3 of the settings, which Form5 saves as "ON" or "". Only
            ' the exact value "ON" hides the typed password while registering.
            If strOpenTouroku = "ON" Then TextBox3.PasswordChar = "*"c
            ' ComboBox2 is filled through LoadKategori with the table name KKK. On registration
            ' its text is saved twice: as the name in HOSUTO7 and, through KategoriNo, as a number
            ' in HOSUTO12.
            LoadKategori("KKK", ComboBox2)
        Catch ex As Exception
            WriteLogu("登録画面", ex)
        End Try
    End Sub

    Private Sub Form2_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' This runs however the form closes, whether by Button2 or the title bar. So the main list
        ' picks up every record inserted while this form was open, not just the last one.
        Form.MenuItem5.PerformClick()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    '登録ボタン
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Try
            ' Name, ID and password must each be non-blank after trimming, so a field of only
            ' spaces counts as empty. In VB string comparison vbNullString equals "", so this test
            ' is the same as comparing with "".
            If TextBox1.Text.Trim = vbNullString Or TextBox2.Text.Trim = vbNullString Or TextBox3.Text.Trim = vbNullString Then
                MsgBox("名称・ID・パスワードのいずれかが未入力です。", MsgBoxStyle.Exclamation, "メッセージ")
                Exit Sub
            End If
            OpenDatabase()
            ' KategoriNo runs after OpenDatabase. Its integer result is stored as text in
            ' HOSUTO12, the column Form8 sorts by.
            Dim intKateID As Integer = KategoriNo("KKK", ComboBox2.Text)
            ' OleDb binds ? placeholders by position, not by name. The AddWithValue calls below
            ' must therefore follow the column list exactly; the names passed to them are labels
            ' only.
            oleCmd = New OleDbCommand("INSERT INTO PPP(HOSUTO,HOSUTO2,HOSUTO3,HOSUTO4,HOSUTO5,HOSUTO6,HOSUTO7,HOSUTO8,HOSUTO9,HOSUTO10,HOSUTO11,HOSUTO12) VALUES(?,?,?,?,?,?,?,?,?,?,?,?)", oleCn)
            oleCmd.Parameters.AddWithValue("HOSUTO", TextBox1.Text.Trim)
            oleCmd.Parameters.AddWithValue("HOSUTO2", TextBox2.Text.Trim)
            oleCmd.Parameters.AddWithValue("HOSUTO3", TextBox3.Text.Trim)
            oleCmd.Parameters.AddWithValue("HOSUTO4", RichTextBox1.Text.Trim)
            ' HOSUTO5 gets the registration time, converted to text in the current culture's date
            ' format, and not a value from the form.
            oleCmd.Parameters.AddWithValue("HOSUTO5", CStr(Now))
            oleCmd.Parameters.AddWithValue("HOSUTO6", TextBox5.Text.Trim)
            ' The category name goes in untrimmed, unlike the other text fields.
            oleCmd.Parameters.AddWithValue("HOSUTO7", ComboBox2.Text)
            oleCmd.Parameters.AddWithValue("HOSUTO8", TextBox6.Text.Trim)
            oleCmd.Parameters.AddWithValue("HOSUTO9", TextBox7.Text.Trim)
            oleCmd.Parameters.AddWithValue("HOSUTO10", TextBox8.Text.Trim)
            oleCmd.Parameters.AddWithValue("HOSUTO11", TextBox4.Text.Trim)
            oleCmd.Parameters.AddWithValue("HOSUTO12", CStr(intKateID))
            oleCmd.ExecuteNonQuery()
            oleCn.Close()
            MsgBox("登録が完了しました。", MsgBoxStyle.OkOnly, "メッセージ")
            ' The form stays open after a successful insert. Clearing the fields lets the next
            ' record be typed without reopening it.
            For Each t As TextBox In New TextBox() {TextBox1, TextBox2, TextBox3, TextBox4, TextBox5, TextBox6, TextBox7, TextBox8}
                t.Text = ""
            Next
            ComboBox2.Text = ""
            RichTextBox1.Text = Nothing
            ' This is reached only when ExecuteNonQuery did not throw.
            Form.ToolStripButton12.Enabled = True
        Catch ex As Exception
            WriteLogu("登録画面", ex)
        End Try
    End Sub

    'パスワード生成
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' intCheck and FormT are shared globals. They are set before the modal Form7 opens, so
        ' anything in it that reads them sees the value 1 and this form.
        intCheck = 1
        FormT = Me
        Dim frm As New Form7
        frm.ShowDialog()
    End Sub

    '自動ログインの参照
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ' This is the same pattern as Button3, using intCheck2 for frmAutoLogin.
        intCheck2 = 1
        FormT = Me
        Dim hyoji As New frmAutoLogin
        hyoji.ShowDialog()
    End Sub

    '個人情報
    Private Sub Button5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button5.Click
        ' If gate 14 (個人情報に第2パスワード) is empty or 非表示, the first branch does nothing and the info
        ' form opens directly. If the gate is on and a second password (ordinal 16) exists,
        ' frmPassOpen2 runs first, and intOpen2Check = 2 stops here. If the gate is on but no
        ' second password is set, there is no prompt.
        If strOpenPassIn8Visible = vbNullString Or strOpenPassIn8Visible = "非表示" Then
        ElseIf strOpenPassword2 <> vbNullString Then
            Dim hyoji As New frmPassOpen2
            hyoji.ShowDialog()
            If intOpen2Check = 2 Then Exit Sub
        End If
        Dim hyoji2 As New frmAutoAnAbout
        hyoji2.ShowDialog()
    End Sub
End Class
