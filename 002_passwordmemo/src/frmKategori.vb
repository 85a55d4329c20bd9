Imports System.Data.OleDb

''' <summary>
''' カテゴリー: adds, renames, deletes and reorders the categories of the selected tab (KKK, KKK2
''' or KKK3). KATEGORINO follows the list order from 1001 (9999 stays "no category"), and the
''' tab's records (PPP, PPP2 or PPP3) carry their category's name and number in HOSUTO7 and
''' HOSUTO12; a deleted category leaves its records with ''/'9999'. Closing reloads the list.
''' </summary>
Public Class frmKategori
    Inherits System.Windows.Forms.Form
    Friend WithEvents ListBox1 As ListBox
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents Button1, Button2, Button3, Button4, Button5, Button6 As Button
    ''' <summary>
    ''' These default to the first tab's tables; Load replaces them for later tabs.
    ''' </summary>
    Private Kkk As String = "KKK"
    Private Ppp As String = "PPP"

    ''' <summary>
    ''' The six buttons are stacked 30 px apart. buttons.Count is read before each Add, so 閉じる, the
    ''' sixth, sits at y = 12 + 30 × 5 = 162.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        ListBox1 = New ListBox With {.Location = New Point(12, 12), .Size = New Size(220, 200)}
        TextBox1 = New TextBox With {.Location = New Point(12, 220), .Size = New Size(220, 19)}
        Dim buttons As New List(Of Button)
        For Each caption As String In New String() {"追加", "名前の変更", "削除", "上へ", "下へ", "閉じる"}
            buttons.Add(New Button With {.Text = caption, .Location = New Point(245, 12 + 30 * buttons.Count), .Size = New Size(90, 23)})
        Next
        Button1 = buttons(0) : Button2 = buttons(1) : Button3 = buttons(2)
        Button4 = buttons(3) : Button5 = buttons(4) : Button6 = buttons(5)
        Controls.Add(ListBox1)
        Controls.Add(TextBox1)
        Controls.AddRange(buttons.ToArray)
        Me.ClientSize = New Size(350, 252)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.Text = "カテゴリー"
    End Sub

    Private Sub frmKategori_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Opacity follows the main form's percentage combo, so "80" gives 0.8. Text that is
            ' not a number throws and is logged.
            Me.Opacity = CDbl(Form.ToolStripComboBox3.Text) / 100
            If Form.TabControl1.SelectedIndex > 0 Then
                ' Tab index 1 maps to KKK2/PPP2 and index 2 to KKK3/PPP3.
                Kkk = "KKK" & (Form.TabControl1.SelectedIndex + 1)
                Ppp = "PPP" & (Form.TabControl1.SelectedIndex + 1)
            End If
            ' A throwaway ComboBox receives LoadKategori's list. Its entry 0 is the blank
            ' no-category line, so copying starts at 1.
            Dim combo As New ComboBox
            LoadKategori(Kkk, combo)
            For i As Integer = 1 To combo.Items.Count - 1
                ListBox1.Items.Add(combo.Items(i))
            Next
        Catch ex As Exception
            WriteLogu("カテゴリー画面", ex)
        End Try
    End Sub

    Private Sub frmKategori_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Clicking MenuItem5 on the main form is what reloads the list on close.
        Form.MenuItem5.PerformClick()
    End Sub

    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged
        ' The selected name is copied into TextBox1, ready for renaming.
        If ListBox1.SelectedIndex >= 0 Then TextBox1.Text = ListBox1.SelectedItem.ToString
    End Sub

    ' A blank name, or one the list already holds, is refused.
    Private Function IsNewName(ByVal name As String) As Boolean
        ' The caller passes the trimmed text, so a name of only spaces counts as blank.
        If name = "" Then
            MsgBox("カテゴリー名が未入力です。", MsgBoxStyle.Exclamation, "メッセージ")
            Return False
        End If
        For Each item As Object In ListBox1.Items
            ' The comparison ignores case, so "Bank" and "bank" count as duplicates.
            If String.Compare(item.ToString, name, True) = 0 Then
                MsgBox("同じカテゴリー名がすでにあります。", MsgBoxStyle.Exclamation, "メッセージ")
                Return False
            End If
        Next
        Return True
    End Function

    ' Runs one statement with its values in the order of the "?" markers.
    Private Sub Execute(ByVal sql As String, ByVal ParamArray values() As String)
        ' The shared oleCmd is replaced on each call, and oleCn must already be open. Parameters
        ' are positional, so their empty names do not matter.
        oleCmd = New OleDbCommand(sql, oleCn)
        For Each v As String In values
            oleCmd.Parameters.AddWithValue("", v)
        Next
        oleCmd.ExecuteNonQuery()
    End Sub

    ' Numbers the categories in list order from 1001 and carries the numbers into the records.
    Private Sub Renumber()
        ' Every category is rewritten, not only the moved one. For example, moving C up in [A,B,C]
        ' gives A 1001, C 1002 and B 1003, and the records follow through HOSUTO7.
        For i As Integer = 0 To ListBox1.Items.Count - 1
            Dim no As String = CStr(1001 + i)
            Execute("UPDATE " & Kkk & " SET KATEGORINO=? WHERE KATEGORI=?", no, ListBox1.Items(i).ToString)
            Execute("UPDATE " & Ppp & " SET HOSUTO12=? WHERE HOSUTO7=?", no, ListBox1.Items(i).ToString)
        Next
    End Sub

    Private Sub Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click, Button2.Click, Button3.Click, Button4.Click, Button5.Click
        Dim name As String = TextBox1.Text.Trim
        Dim index As Integer = ListBox1.SelectedIndex
        ' Every button except 追加 needs a selected entry.
        If sender IsNot Button1 And index < 0 Then Exit Sub
        Try
            ' The connection is closed on every exit: the early Exit Subs close it themselves, and
            ' the Catch closes it through WriteLogu.
            OpenDatabase()
            If sender Is Button1 Then
                '追加
                If Not IsNewName(name) Then oleCn.Close() : Exit Sub
                ' A new category gets 1001 plus the current count. With 3 entries that is 1004,
                ' the number Renumber would give it anyway.
                Execute("INSERT INTO " & Kkk & "(KATEGORI,KATEGORINO) VALUES(?,?)", name, CStr(1001 + ListBox1.Items.Count))
                ' Items.Add returns the new index, so the new entry ends up selected.
                index = ListBox1.Items.Add(name)
            ElseIf sender Is Button2 Then
                '名前の変更
                Dim old As String = ListBox1.Items(index).ToString
                ' The new name is checked against the whole list, including the entry being
                ' renamed, so renaming to the same name in another case is refused.
                If Not IsNewName(name) Then oleCn.Close() : Exit Sub
                ' Only the name changes in both tables; KATEGORINO and HOSUTO12 keep their values
                ' until Renumber.
                Execute("UPDATE " & Kkk & " SET KATEGORI=? WHERE KATEGORI=?", name, old)
                Execute("UPDATE " & Ppp & " SET HOSUTO7=? WHERE HOSUTO7=?", name, old)
                ListBox1.Items(index) = name
            ElseIf sender Is Button3 Then
                '削除
                Dim old As String = ListBox1.Items(index).ToString
                If MsgBox("「" & old & "」を削除しますか？", MsgBoxStyle.YesNo, "メッセージ") <> MsgBoxResult.Yes Then oleCn.Close() : Exit Sub
                Execute("DELETE FROM " & Kkk & " WHERE KATEGORI=?", old)
                ' The records of the deleted category become uncategorised, with a blank name and
                ' number 9999.
                Execute("UPDATE " & Ppp & " SET HOSUTO7='',HOSUTO12='9999' WHERE HOSUTO7=?", old)
                ListBox1.Items.RemoveAt(index)
                ' An index of -1 leaves nothing selected after the delete.
                index = -1
            Else
                '並び替え
                Dim target As Integer = If(sender Is Button4, index - 1, index + 1)
                If target >= 0 And target < ListBox1.Items.Count Then
                    Dim item As Object = ListBox1.Items(index)
                    ListBox1.Items.RemoveAt(index)
                    ListBox1.Items.Insert(target, item)
                    index = target
                End If
            End If
            ' Running Renumber after every action keeps KATEGORINO equal to the list order.
            Renumber()
            oleCn.Close()
            ' Restoring the selection fires SelectedIndexChanged, which refills TextBox1.
            ListBox1.SelectedIndex = index
        Catch ex As Exception
            WriteLogu("カテゴリー画面", ex)
        End Try
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Me.Close()
    End Sub
End Class
