Imports System.Data.OleDb

''' <summary>
''' Edits the records selected in ListView3 (tab 2, その他, PPP3). ComboBox1 steps through their
''' IDs; closing reloads the list.
''' </summary>
Public Class frmUpdate3

    Private Sub frmUpdate3_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Opacity = CDbl(Form.ToolStripComboBox3.Text) / 100
            ' When strOpenUpdate is "ON", the password field TextBox3 is masked.
            If strOpenUpdate = "ON" Then TextBox3.PasswordChar = "*"c
            LoadKategori("KKK3", ComboBox2)
            ' ComboBox1 lists the ID of each selected row in selection order. Selecting index 0
            ' fills the fields for the first row. With no selection, that assignment throws and is
            ' logged.
            For i As Integer = 1 To Form.ListView3.SelectedItems.Count
                ComboBox1.Items.Add(Form.ListView3.SelectedItems(i - 1).Text)
            Next
            ComboBox1.SelectedIndex = 0
        Catch ex As Exception
            WriteLogu("変更画面3", ex)
        End Try
    End Sub

    Private Sub frmUpdate3_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Form.MenuItem5.PerformClick()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    ' Fills the fields from the selected item whose ID was chosen, and remembers its position.
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        ' Subitems 1–4, 10 and 11 map to the category, TextBox1, TextBox2, TextBox3, the notes and
        ' TextBox4.
        For i As Integer = 1 To Form.ListView3.SelectedItems.Count
            Dim item As ListViewItem = Form.ListView3.SelectedItems(i - 1)
            If ComboBox1.Text = item.Text Then
                ComboBox2.Text = item.SubItems(1).Text
                TextBox1.Text = item.SubItems(2).Text
                TextBox2.Text = item.SubItems(3).Text
                TextBox3.Text = item.SubItems(4).Text
                RichTextBox1.Text = item.SubItems(10).Text
                TextBox4.Text = item.SubItems(11).Text
                ' Button1 uses this position to patch the same row after saving.
                intIndex = i - 1
                Exit Sub
            End If
        Next
    End Sub

    '変更ボタン
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Try
            ' The name and the password must both be non-blank after trimming.
            If TextBox1.Text.Trim = vbNullString Or TextBox3.Text.Trim = vbNullString Then
                MsgBox("名称・パスワードのいずれかが未入力です。", MsgBoxStyle.Exclamation, "メッセージ")
                Exit Sub
            End If
            ' One timestamp is taken so that the database and the list row show the same text.
            Dim dt As DateTime = Now
            OpenDatabase()
            ' KategoriNo needs the open connection. A blank or unknown category gives 9999.
            Dim intHosuto12 As Integer = KategoriNo("KKK3", ComboBox2.Text)
            ' Nine ? markers are bound by position in the order added below. HOSUTO6, 8, 9 and 10
            ' are reset to empty strings on every edit.
            oleCmd = New OleDbCommand("UPDATE PPP3 SET HOSUTO=?,HOSUTO2=?,HOSUTO3=?,HOSUTO4=?,HOSUTO5=?,HOSUTO6='',HOSUTO7=?,HOSUTO8='',HOSUTO9='',HOSUTO10='',HOSUTO11=?,HOSUTO12=? WHERE ID=?", oleCn)
            oleCmd.Parameters.AddWithValue("HOSUTO", TextBox1.Text.Trim)
            oleCmd.Parameters.AddWithValue("HOSUTO2", TextBox2.Text.Trim)
            oleCmd.Parameters.AddWithValue("HOSUTO3", TextBox3.Text.Trim)
            oleCmd.Parameters.AddWithValue("HOSUTO4", RichTextBox1.Text.Trim)
            oleCmd.Parameters.AddWithValue("HOSUTO5", CStr(dt))
            oleCmd.Parameters.AddWithValue("HOSUTO7", ComboBox2.Text)
            oleCmd.Parameters.AddWithValue("HOSUTO11", TextBox4.Text.Trim)
            oleCmd.Parameters.AddWithValue("HOSUTO12", CStr(intHosuto12))
            ' ID text that is not a number throws here and is logged.
            oleCmd.Parameters.AddWithValue("ID", CInt(ComboBox1.Text))
            oleCmd.ExecuteNonQuery()
            oleCn.Close()
            ' The row is updated in place, including the new time in subitem 5, so the edit shows
            ' before closing reloads the list.
            Dim item As ListViewItem = Form.ListView3.SelectedItems(intIndex)
            item.SubItems(1).Text = ComboBox2.Text
            item.SubItems(2).Text = TextBox1.Text.Trim
            item.SubItems(3).Text = TextBox2.Text.Trim
            item.SubItems(4).Text = TextBox3.Text.Trim
            item.SubItems(5).Text = CStr(dt)
            item.SubItems(10).Text = RichTextBox1.Text.Trim
            item.SubItems(11).Text = TextBox4.Text.Trim
            MsgBox("変更が完了しました。", MsgBoxStyle.OkOnly, "メッセージ")
        Catch ex As Exception
            WriteLogu("変更画面3", ex)
        End Try
    End Sub

    'パスワード生成
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' Both shared values are assigned before Form7 is created and shown modally, so they are
        ' set for its whole lifetime.
        intCheck = 4
        FormU3 = Me
        Dim frm As New Form7
        frm.ShowDialog()
    End Sub
End Class
