Imports System.Data.OleDb

''' <summary>
''' Registers a record of tab 1 (Webサイト2) into PPP2: name, URL, keyword, notes and category;
''' closing reloads ListView2 and its count.
''' </summary>
Public Class frmTouroku2

    Private Sub frmTouroku2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Opacity follows the main form's percentage combo, so "90" gives 0.9.
            Me.Opacity = CDbl(Form.ToolStripComboBox3.Text) / 100
            ' ComboBox2 gets a blank entry followed by tab 1's categories in number order.
            LoadKategori("KKK2", ComboBox2)
        Catch ex As Exception
            WriteLogu("登録画面2", ex)
        End Try
    End Sub

    Private Sub frmTouroku2_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Clicking MenuItem5 on the main form performs the reload.
        Form.MenuItem5.PerformClick()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    '登録ボタン
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Try
            ' The name (TextBox1) and the URL (TextBox5) must both be non-blank after trimming.
            ' Notes and category may be empty.
            If TextBox1.Text.Trim = vbNullString Or TextBox5.Text.Trim = vbNullString Then
                MsgBox("名称・URLのいずれかが未入力です。", MsgBoxStyle.Exclamation, "メッセージ")
                Exit Sub
            End If
            OpenDatabase()
            ' KategoriNo needs the open connection, so it runs after OpenDatabase. A blank or
            ' unknown category gives 9999.
            Dim intKateID As Integer = KategoriNo("KKK2", ComboBox2.Text)
            ' Seven ? markers get seven values, added in marker order because binding is
            ' positional. HOSUTO2, 3, 8, 9 and 10 are stored as empty strings.
            oleCmd = New OleDbCommand("INSERT INTO PPP2(HOSUTO,HOSUTO2,HOSUTO3,HOSUTO4,HOSUTO5,HOSUTO6,HOSUTO7,HOSUTO8,HOSUTO9,HOSUTO10,HOSUTO11,HOSUTO12) VALUES(?,'','',?,?,?,?,'','','',?,?)", oleCn)
            oleCmd.Parameters.AddWithValue("HOSUTO", TextBox1.Text.Trim)
            oleCmd.Parameters.AddWithValue("HOSUTO4", RichTextBox1.Text.Trim)
            ' The time is stored as text in the local date format.
            oleCmd.Parameters.AddWithValue("HOSUTO5", CStr(Now))
            oleCmd.Parameters.AddWithValue("HOSUTO6", TextBox5.Text.Trim)
            oleCmd.Parameters.AddWithValue("HOSUTO7", ComboBox2.Text)
            oleCmd.Parameters.AddWithValue("HOSUTO11", TextBox4.Text.Trim)
            oleCmd.Parameters.AddWithValue("HOSUTO12", CStr(intKateID))
            oleCmd.ExecuteNonQuery()
            oleCn.Close()
            MsgBox("登録が完了しました。", MsgBoxStyle.OkOnly, "メッセージ")
            ' The fields are cleared so that another record can be entered without reopening the
            ' dialog.
            TextBox1.Text = ""
            TextBox4.Text = ""
            TextBox5.Text = ""
            ComboBox2.Text = ""
            RichTextBox1.Text = Nothing
            ' ToolStripButton12 on the main form is enabled once a record exists.
            Form.ToolStripButton12.Enabled = True
        Catch ex As Exception
            WriteLogu("登録画面2", ex)
        End Try
    End Sub
End Class
