' Handles the main window's menu commands for three tabbed record lists, each backed by its own
' Access table (PPP, PPP2, PPP3) picked by TabControl1.SelectedIndex. The category, register,
' update, delete and search commands first pass a gate built from a per-command visibility setting
' and the shared strOpenPassword2. They then either open a modal dialog or work on the database
' through the shared oleCn, oleCmd and oleReader. Delete and refresh rebuild the current tab's
' list from its table, reset the row counter and the row-dependent buttons, and on any exception
' log to logu.txt and show the message. The remaining commands copy a column of the selected row
' to the clipboard, open a URL from ListView2, or toggle word wrap on all three text boxes.
Imports System.Data.OleDb.OleDbException
Imports System.Data
Imports System.Data.OleDb
Imports System.IO
Imports System.Security.Cryptography
Imports Microsoft.Win32
Imports mshtml

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declared WithEvents so the Handles clause on ToolStripMenuItem3_Click at the bottom can bind
    ''' to it.
    ''' </summary>
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem

    Private Sub カテゴリーKToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles カテゴリーKToolStripMenuItem.Click
        ' Gate: the If branch is empty, so when the setting is Nothing, empty (VB string equality
        ' treats it as Nothing) or "非表示", no prompt appears. Otherwise frmPassOpen2 is shown only
        ' if a second password is set, and intOpen2Check = 2 after it closes cancels the command.
        If strOpenPassIn2Visible = Nothing Or strOpenPassIn2Visible = "非表示" Then
        ElseIf strOpenPassword2 <> Nothing Then
            Dim frmPassOpen2 As frmPassOpen2 = New frmPassOpen2
            frmPassOpen2.ShowDialog()
            If intOpen2Check = 2 Then
                Exit Sub
            End If
        End If
        ' Form is assigned before ShowDialog, so anything that reads it while the modal dialog
        ' runs sees this window.
        Dim ifrm As frmKategori = New frmKategori
        Form = Me
        ifrm.ShowDialog()
    End Sub

    Private Sub 登録IToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 登録IToolStripMenuItem.Click
        ' Same gate as the category command, keyed on strOpenPassIn3Visible.
        If strOpenPassIn3Visible = Nothing Or strOpenPassIn3Visible = "非表示" Then
        ElseIf strOpenPassword2 <> Nothing Then
            Dim frmPassOpen2 As frmPassOpen2 = New frmPassOpen2
            frmPassOpen2.ShowDialog()
            If intOpen2Check = 2 Then
                Exit Sub
            End If

        End If

        ' Each tab has its own register dialog; an index outside 0 to 2 opens nothing.
        If TabControl1.SelectedIndex = 0 Then
            Dim ifrm As Form2 = New Form2
            Form = Me
            ifrm.ShowDialog()
        ElseIf TabControl1.SelectedIndex = 1 Then
            Dim ifrm As frmTouroku2 = New frmTouroku2
            Form = Me
            ifrm.ShowDialog()
        ElseIf TabControl1.SelectedIndex = 2 Then
            Dim ifrm As frmTouroku3 = New frmTouroku3
            Form = Me
            ifrm.ShowDialog()
        End If
    End Sub

    Private Sub 変更UToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 変更UToolStripMenuItem.Click
        ' Same gate, keyed on strOpenPassIn4Visible; the tab index then picks the matching update
        ' dialog.
        If strOpenPassIn4Visible = Nothing Or strOpenPassIn4Visible = "非表示" Then
        ElseIf strOpenPassword2 <> Nothing Then
            Dim frmPassOpen2 As frmPassOpen2 = New frmPassOpen2
            frmPassOpen2.ShowDialog()
            If intOpen2Check = 2 Then
                Exit Sub
            End If
        End If

        If TabControl1.SelectedIndex = 0 Then
            Dim ifrm As Form4 = New Form4
            Form = Me
            ifrm.ShowDialog()
        ElseIf TabControl1.SelectedIndex = 1 Then
            Dim ifrm As frmUpdate2 = New frmUpdate2
            Form = Me
            ifrm.ShowDialog()
        ElseIf TabControl1.SelectedIndex = 2 Then
            Dim ifrm As frmUpdate3 = New frmUpdate3
            Form = Me
            ifrm.ShowDialog()
        End If
    End Sub


    Private Sub 削除DToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 削除DToolStripMenuItem.Click
        ' Same gate, keyed on strOpenPassIn5Visible.
        If strOpenPassIn5Visible = Nothing Or strOpenPassIn5Visible = "非表示" Then
        ElseIf strOpenPassword2 <> Nothing Then
            Dim frmPassOpen2 As frmPassOpen2 = New frmPassOpen2
            frmPassOpen2.ShowDialog()
            If intOpen2Check = 2 Then
                Exit Sub
            End If
        End If
        ' The wait cursor is reset after the Try block, which runs whether the delete succeeds or
        ' the Catch handles a failure.
        Cursor.Current = Cursors.WaitCursor
        Try
            Dim intI As Integer
            Dim lvwI As ListViewItem
            Dim intHowMess As Integer
            ' This empty item is replaced on every path that uses lvwI.
            lvwI = New ListViewItem
            If TabControl1.SelectedIndex = 0 Then
                ' Item(0) is read before the count is checked, so with no row selected it throws
                ' and the Catch logs and reports the error instead of asking.
                lvwI = ListView1.SelectedItems().Item(0)
                If ListView1.SelectedItems.Count = 1 Then
                    ' SubItems(2) holds table column 1, because Text holds column 0 and
                    ' SubItems(1) holds column 7 in the load loop below.
                    intHowMess = MsgBox(lvwI.SubItems(2).Text & "を削除してもよろしいですか？", MsgBoxStyle.YesNo, "メッセージ")
                Else
                    ' With several rows selected the prompt gives only the count, for example
                    ' "これらの3個のレコードを削除してもよろしいですか？" for three rows.
                    intHowMess = MsgBox("これらの" & ListView1.SelectedItems.Count & "個のレコードを削除してもよろしいですか？", MsgBoxStyle.YesNo, "メッセージ")
                End If
            ElseIf TabControl1.SelectedIndex = 1 Then
                lvwI = ListView2.SelectedItems().Item(0)
                If ListView2.SelectedItems.Count = 1 Then
                    intHowMess = MsgBox(lvwI.SubItems(2).Text & "を削除してもよろしいですか？", MsgBoxStyle.YesNo, "メッセージ")
                Else
                    intHowMess = MsgBox("これらの" & ListView2.SelectedItems.Count & "個のレコードを削除してもよろしいですか？", MsgBoxStyle.YesNo, "メッセージ")
                End If
            ElseIf TabControl1.SelectedIndex = 2 Then
                lvwI = ListView3.SelectedItems().Item(0)
                If ListView3.SelectedItems.Count = 1 Then
                    intHowMess = MsgBox(lvwI.SubItems(2).Text & "を削除してもよろしいですか？", MsgBoxStyle.YesNo, "メッセージ")
                Else
                    intHowMess = MsgBox("これらの" & ListView3.SelectedItems.Count & "個のレコードを削除してもよろしいですか？", MsgBoxStyle.YesNo, "メッセージ")
                End If
            End If
            ' Only No leaves here, so any other value carries on into the delete loop.
            If intHowMess = MsgBoxResult.Yes Then
            ElseIf intHowMess = MsgBoxResult.No Then
                Exit Sub
            End If
            ' The connection string is rebuilt on every use from AccessPath, so the target file
            ' follows the current value of that shared path.
            oleCn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & AccessPath & ";Persist Security Info=False;Jet OLEDB:Database Password=YOUR_DATABASE_PASSWORD"
            oleCn.Open()
            If TabControl1.SelectedIndex = 0 Then
                ' The loop runs from 1 to the count and reads Item(intI - 1), covering selected
                ' positions 0 to Count - 1; with 3 selected it deletes positions 0, 1 and 2.
                For intI = 1 To ListView1.SelectedItems.Count
                    lvwI = ListView1.SelectedItems().Item(intI - 1)
                    ' Each row gets its own parameterised DELETE keyed on the ID shown in the
                    ' item's Text. Each one commits on its own, so an exception partway leaves the
                    ' rows before it already deleted.
                    oleCmd = New OleDb.OleDbCommand("DELETE FROM PPP  WHERE ID=?", oleCn)
                    ' CInt on the item text raises if the text is not numeric, which ends the loop
                    ' in the Catch.
                    oleCmd.Parameters.AddWithValue("@ID", CInt(lvwI.Text))
                    oleCmd.ExecuteNonQuery()
                Next
            ElseIf TabControl1.SelectedIndex = 1 Then
                For intI = 1 To ListView2.SelectedItems.Count
                    lvwI = ListView2.SelectedItems().Item(intI - 1)
                    oleCmd = New OleDb.OleDbCommand("DELETE FROM PPP2  WHERE ID=?", oleCn)
                    oleCmd.Parameters.AddWithValue("@ID", CInt(lvwI.Text))
                    oleCmd.ExecuteNonQuery()
                Next
            ElseIf TabControl1.SelectedIndex = 2 Then
                For intI = 1 To ListView3.SelectedItems.Count
                    lvwI = ListView3.SelectedItems().Item(intI - 1)
                    oleCmd = New OleDb.OleDbCommand("DELETE FROM PPP3  WHERE ID=?", oleCn)
                    oleCmd.Parameters.AddWithValue("@ID", CInt(lvwI.Text))
                    oleCmd.ExecuteNonQuery()
                Next
            End If

            ' The connection is closed and reopened around the reload; the list is cleared first
            ' so the reload starts from an empty list.
            oleCn.Close()
            If TabControl1.SelectedIndex = 0 Then
                ListView1.Items.Clear()
            ElseIf TabControl1.SelectedIndex = 1 Then
                ListView2.Items.Clear()
            ElseIf TabControl1.SelectedIndex = 2 Then
                ListView3.Items.Clear()
            End If
            oleCn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & AccessPath & ";Persist Security Info=False;Jet OLEDB:Database Password=YOUR_DATABASE_PASSWORD"
            oleCn.Open()
            If TabControl1.SelectedIndex = 0 Then
                ' Rows come back ordered by HOSUTO12; the same column layout is assumed for all
                ' three tables.
                oleCmd = New OleDb.OleDbCommand("SELECT * FROM PPP ORDER BY HOSUTO12", oleCn)
            ElseIf TabControl1.SelectedIndex = 1 Then
                oleCmd = New OleDb.OleDbCommand("SELECT * FROM PPP2 ORDER BY HOSUTO12", oleCn)
            ElseIf TabControl1.SelectedIndex = 2 Then
                oleCmd = New OleDb.OleDbCommand("SELECT * FROM PPP3 ORDER BY HOSUTO12", oleCn)
            End If
            oleReader = oleCmd.ExecuteReader()
            ' intCount counts every row read, including those skipped for a null column 1, so the
            ' label can exceed the list size: 5 rows with one null gives a label of 5 and 4 items.
            intCount = 0
            Do While oleReader.Read()
                ' A null in column 1 hides the row, since that column fills SubItems(2), the text
                ' the delete prompt and the list rely on.
                If oleReader.IsDBNull(1) Then
                    intCount = intCount + 1
                Else
                    'ListView1へ表示
                    lvwI = New ListViewItem
                    ' The item holds the columns in the order 0, 7, 1, 2, 3, 5, 6, 8, 9, 10, 4,
                    ' 11, 12, giving SubItems(0) through SubItems(12). The copy commands and the
                    ' URL combo box depend on SubItems(3), (4) and (6), which hold columns 2, 3
                    ' and 6.
                    lvwI.Text = oleReader.GetInt32(0).ToString
                    If oleReader.IsDBNull(7) Then
                        lvwI.SubItems.Add("")
                    Else
                        lvwI.SubItems.Add(oleReader.GetString(7))
                    End If
                    lvwI.SubItems.Add(oleReader.GetString(1))
                    If oleReader.IsDBNull(2) Then
                        lvwI.SubItems.Add("")
                    Else
                        lvwI.SubItems.Add(oleReader.GetString(2))
                    End If
                    If oleReader.IsDBNull(3) Then
                        lvwI.SubItems.Add("")
                    Else
                        lvwI.SubItems.Add(oleReader.GetString(3))
                    End If
                    ' Columns 5 and 12 are read without a null check, so a null in either raises
                    ' and lands in the Catch with the list partly filled.
                    lvwI.SubItems.Add(oleReader.GetString(5))
                    If oleReader.IsDBNull(6) Then
                        lvwI.SubItems.Add("")
                    Else
                        lvwI.SubItems.Add(oleReader.GetString(6))
                    End If
                    If oleReader.IsDBNull(8) Then
                        lvwI.SubItems.Add("")
                    Else
                        lvwI.SubItems.Add(oleReader.GetString(8))
                    End If
                    If oleReader.IsDBNull(9) Then
                        lvwI.SubItems.Add("")
                    Else
                        lvwI.SubItems.Add(oleReader.GetString(9))
                    End If
                    If oleReader.IsDBNull(10) Then
                        lvwI.SubItems.Add("")
                    Else
                        lvwI.SubItems.Add(oleReader.GetString(10))
                    End If
                    If oleReader.IsDBNull(4) Then
                        lvwI.SubItems.Add("")
                    Else
                        lvwI.SubItems.Add(oleReader.GetString(4))
                    End If
                    If oleReader.IsDBNull(11) Then
                        lvwI.SubItems.Add("")
                    Else
                        lvwI.SubItems.Add(oleReader.GetString(11))
                    End If
                    lvwI.SubItems.Add(oleReader.GetString(12))
                    ' The tab index is checked again for each row; it must match the one used to
                    ' choose the table, or rows land in the wrong list.
                    If TabControl1.SelectedIndex = 0 Then
                        ListView1.Items.Add(lvwI)
                    ElseIf TabControl1.SelectedIndex = 1 Then
                        ListView2.Items.Add(lvwI)
                    ElseIf TabControl1.SelectedIndex = 2 Then
                        ListView3.Items.Add(lvwI)
                    End If
                    intCount = intCount + 1
                End If
            Loop
            ' The detail box for the current tab is emptied because the reload leaves no row
            ' selected.
            If TabControl1.SelectedIndex = 0 Then
                RichTextBox1.Text = Nothing
            ElseIf TabControl1.SelectedIndex = 1 Then
                RichTextBox2.Text = Nothing
            ElseIf TabControl1.SelectedIndex = 2 Then
                RichTextBox3.Text = Nothing
            End If
            oleCn.Close()
            If TabControl1.SelectedIndex = 0 Then
                ' Labels 2, 6 and 9 show the counts for tabs 0, 1 and 2. Tabs 0 and 1 also disable
                ' Button1 or Button2, which tab 2 has no match for.
                Label2.Text = intCount
                Button1.Enabled = False
                ' List-wide commands are disabled only when the list came back empty; otherwise
                ' they keep their current state.
                If ListView1.Items.Count = 0 Then
                    MenuItem8.Enabled = False
                    MenuItem9.Enabled = False
                    ToolStripButton1.Enabled = False
                    ToolStripButton6.Enabled = False
                    ToolStripButton12.Enabled = False
                End If
            ElseIf TabControl1.SelectedIndex = 1 Then
                Label6.Text = intCount
                Button2.Enabled = False
                If ListView2.Items.Count = 0 Then
                    MenuItem8.Enabled = False
                    MenuItem9.Enabled = False
                    ToolStripButton1.Enabled = False
                    ToolStripButton6.Enabled = False
                    ToolStripButton12.Enabled = False
                End If
            ElseIf TabControl1.SelectedIndex = 2 Then
                Label9.Text = intCount
                If ListView3.Items.Count = 0 Then
                    MenuItem8.Enabled = False
                    MenuItem9.Enabled = False
                    ToolStripButton1.Enabled = False
                    ToolStripButton6.Enabled = False
                End If
            End If
            ' These row-level commands are disabled because clearing and reloading the list leaves
            ' nothing selected.
            MenuItem13.Enabled = False
            MenuItem14.Enabled = False
            ToolStripButton4.Enabled = False
            ToolStripButton5.Enabled = False
            ToolStripButton9.Enabled = False
            ToolStripButton10.Enabled = False
            ToolStripButton11.Enabled = False
            コピーToolStripMenuItem.Enabled = False
            ' Only RichTextBox1 is checked, whichever tab is current; on tab 0 it was just
            ' emptied, so select-all ends disabled there.
            If RichTextBox1.TextLength <> 0 Then
                すべて選択AToolStripMenuItem.Enabled = True
            Else
                すべて選択AToolStripMenuItem.Enabled = False
            End If

        Catch exErr As Exception
            ' Closing an OleDbConnection that is already closed does nothing, so this is harmless
            ' if the failure came before Open or after the final Close.
            oleCn.Close()
            ' Each failure appends two lines: the current time with the "[メイン画面]" tag, then the
            ' exception message. When the file is missing it is first created empty and closed,
            ' then opened for appending. The path is resolved against the current working
            ' directory.
            If File.Exists(Path.GetFullPath("./logu.txt")) = True Then
                TextFile = File.AppendText(Path.GetFullPath("./logu.txt"))
                TextFile.WriteLine(DateTime.Now.ToString & "[メイン画面]")
                TextFile.WriteLine(exErr.Message)
                TextFile.Close()
            Else
                TextFile = File.CreateText(Path.GetFullPath("./logu.txt"))
                TextFile.Close()
                TextFile = File.AppendText(Path.GetFullPath("./logu.txt"))
                TextFile.WriteLine(DateTime.Now.ToString & "[メイン画面]")
                TextFile.WriteLine(exErr.Message)
                TextFile.Close()
            End If
            ' The error is reported and swallowed here, so the handler returns normally and the
            ' cursor reset below still runs.
            MsgBox(exErr.Message, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "メッセージ")
        End Try
        Cursor.Current = Cursors.Arrow
    End Sub
    Private Sub 検索SToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 検索SToolStripMenuItem.Click
        ' Same gate, keyed on strOpenPassIn6Visible, before the search dialog opens.
        If strOpenPassIn6Visible = Nothing Or strOpenPassIn6Visible = "非表示" Then
        ElseIf strOpenPassword2 <> Nothing Then
            Dim frmPassOpen2 As frmPassOpen2 = New frmPassOpen2
            frmPassOpen2.ShowDialog()
            If intOpen2Check = 2 Then
                Exit Sub
            End If
        End If
        Dim ifrm As Form8 = New Form8
        Form = Me
        ifrm.ShowDialog()
    End Sub

    Private Sub 最新の情報に更新SToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 最新の情報に更新SToolStripMenuItem.Click
        ' Refresh has no password gate and repeats the delete handler's reload, adding a tooltip
        ' per row and leaving ToolStripButton12 untouched.
        Cursor.Current = Cursors.WaitCursor
        Try
            If TabControl1.SelectedIndex = 0 Then
                ' Set the ListViewItemSorter property to a new ListViewItemComparer
                ' object. Setting this property immediately sorts the 
                ' ListView using the ListViewItemComparer object.
                ListView1.ListViewItemSorter = New ListViewItemComparer(12, ToolStripComboBox1.Text)
                ListView1.Items.Clear()
            ElseIf TabControl1.SelectedIndex = 1 Then
                ListView2.ListViewItemSorter = New ListViewItemComparer(12, ToolStripComboBox1.Text)
                ListView2.Items.Clear()
            ElseIf TabControl1.SelectedIndex = 2 Then
                ListView3.ListViewItemSorter = New ListViewItemComparer(12, ToolStripComboBox1.Text)
                ListView3.Items.Clear()
            End If

            Dim lvwI As ListViewItem
            ' The same connection string as in delete is rebuilt here from AccessPath.
            oleCn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & AccessPath & ";Persist Security Info=False;Jet OLEDB:Database Password=YOUR_DATABASE_PASSWORD"
            oleCn.Open()
            If TabControl1.SelectedIndex = 0 Then
                oleCmd = New OleDb.OleDbCommand("SELECT * FROM PPP ORDER BY HOSUTO12", oleCn)
            ElseIf TabControl1.SelectedIndex = 1 Then
                oleCmd = New OleDb.OleDbCommand("SELECT * FROM PPP2 ORDER BY HOSUTO12", oleCn)

            ElseIf TabControl1.SelectedIndex = 2 Then
                oleCmd = New OleDb.OleDbCommand("SELECT * FROM PPP3 ORDER BY HOSUTO12", oleCn)
            End If
            oleReader = oleCmd.ExecuteReader()
            intCount = 0
            Do While oleReader.Read()
                ' Rows with a null column 1 are counted but not shown, exactly as in the delete
                ' reload.
                If oleReader.IsDBNull(1) Then
                    intCount = intCount + 1
                Else
                    'ListView1へ表示
                    lvwI = New ListViewItem
                    ' The column-to-subitem order must stay identical to the delete handler's
                    ' loop, since the copy commands index SubItems by position.
                    lvwI.Text = oleReader.GetInt32(0).ToString
                    If oleReader.IsDBNull(7) Then
                        lvwI.SubItems.Add("")
                    Else
                        lvwI.SubItems.Add(oleReader.GetString(7))
                    End If
                    lvwI.SubItems.Add(oleReader.GetString(1))
                    If oleReader.IsDBNull(2) Then
                        lvwI.SubItems.Add("")
                    Else
                        lvwI.SubItems.Add(oleReader.GetString(2))
                    End If
                    If oleReader.IsDBNull(3) Then
                        lvwI.SubItems.Add("")
                    Else
                        lvwI.SubItems.Add(oleReader.GetString(3))
                    End If
                    lvwI.SubItems.Add(oleReader.GetString(5))
                    If oleReader.IsDBNull(6) Then
                        lvwI.SubItems.Add("")
                    Else
                        lvwI.SubItems.Add(oleReader.GetString(6))
                    End If
                    If oleReader.IsDBNull(8) Then
                        lvwI.SubItems.Add("")
                    Else
                        lvwI.SubItems.Add(oleReader.GetString(8))
                    End If
                    If oleReader.IsDBNull(9) Then
                        lvwI.SubItems.Add("")
                    Else
                        lvwI.SubItems.Add(oleReader.GetString(9))
                    End If
                    If oleReader.IsDBNull(10) Then
                        lvwI.SubItems.Add("")
                    Else
                        lvwI.SubItems.Add(oleReader.GetString(10))
                    End If

                    If oleReader.IsDBNull(4) Then
                        lvwI.SubItems.Add("")
                    Else
                        lvwI.SubItems.Add(oleReader.GetString(4))
                    End If
                    If oleReader.IsDBNull(11) Then
                        lvwI.SubItems.Add("")
                    Else
                        lvwI.SubItems.Add(oleReader.GetString(11))
                    End If
                    lvwI.SubItems.Add(oleReader.GetString(12))

                    ' The tooltip repeats table column 1, the same text as SubItems(2).
                    lvwI.ToolTipText = oleReader.GetString(1)
                    If TabControl1.SelectedIndex = 0 Then
                        ListView1.Items.Add(lvwI)
                    ElseIf TabControl1.SelectedIndex = 1 Then
                        ListView2.Items.Add(lvwI)
                    ElseIf TabControl1.SelectedIndex = 2 Then
                        ListView3.Items.Add(lvwI)
                    End If
                    intCount = intCount + 1
                End If
            Loop
            If TabControl1.SelectedIndex = 0 Then
                RichTextBox1.Text = Nothing
            ElseIf TabControl1.SelectedIndex = 1 Then
                RichTextBox2.Text = Nothing
            ElseIf TabControl1.SelectedIndex = 2 Then
                RichTextBox3.Text = Nothing
            End If
            oleCn.Close()
            ' Counts and button resets mirror the delete handler, but ToolStripButton12 keeps its
            ' current state here.
            If TabControl1.SelectedIndex = 0 Then
                Label2.Text = intCount
                Button1.Enabled = False
                If ListView1.Items.Count = 0 Then
                    MenuItem8.Enabled = False
                    MenuItem9.Enabled = False
                    ToolStripButton1.Enabled = False
                    ToolStripButton6.Enabled = False
                End If
            ElseIf TabControl1.SelectedIndex = 1 Then
                Label6.Text = intCount
                Button2.Enabled = False
                If ListView2.Items.Count = 0 Then
                    MenuItem8.Enabled = False
                    MenuItem9.Enabled = False
                    ToolStripButton1.Enabled = False
                    ToolStripButton6.Enabled = False
                End If
            ElseIf TabControl1.SelectedIndex = 2 Then
                Label9.Text = intCount
                If ListView3.Items.Count = 0 Then
                    MenuItem8.Enabled = False
                    MenuItem9.Enabled = False
                    ToolStripButton1.Enabled = False
                    ToolStripButton6.Enabled = False
                End If
            End If
            MenuItem13.Enabled = False
            MenuItem14.Enabled = False
            ToolStripButton4.Enabled = False
            ToolStripButton5.Enabled = False
            ToolStripButton9.Enabled = False
            ToolStripButton10.Enabled = False
            ToolStripButton11.Enabled = False
            コピーToolStripMenuItem.Enabled = False

            ' As in delete, only RichTextBox1 decides the select-all state.
            If RichTextBox1.TextLength <> 0 Then
                すべて選択AToolStripMenuItem.Enabled = True
            Else
                すべて選択AToolStripMenuItem.Enabled = False
            End If
        Catch exErr As Exception
            ' Same logging and reporting as the delete handler's Catch.
            oleCn.Close()
            If File.Exists(Path.GetFullPath("./logu.txt")) = True Then
                TextFile = File.AppendText(Path.GetFullPath("./logu.txt"))
                TextFile.WriteLine(DateTime.Now.ToString & "[メイン画面]")
                TextFile.WriteLine(exErr.Message)
                TextFile.Close()
            Else
                TextFile = File.CreateText(Path.GetFullPath("./logu.txt"))
                TextFile.Close()
                TextFile = File.AppendText(Path.GetFullPath("./logu.txt"))
                TextFile.WriteLine(DateTime.Now.ToString & "[メイン画面]")
                TextFile.WriteLine(exErr.Message)
                TextFile.Close()
            End If
            MsgBox(exErr.Message, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "メッセージ")
        End Try
        Cursor.Current = Cursors.Arrow
    End Sub

    Private Sub コピーログイン画面のURLLToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles コピーログイン画面のURLLToolStripMenuItem.Click
        If TabControl1.SelectedIndex = 0 Then
            ' SubItems(6) holds table column 6. Tab 2 copies nothing, and with no row selected
            ' SelectedItems(0) throws with no Try here to catch it.
            Clipboard.SetDataObject(ListView1.SelectedItems(0).SubItems(6).Text)
        ElseIf TabControl1.SelectedIndex = 1 Then
            Clipboard.SetDataObject(ListView2.SelectedItems(0).SubItems(6).Text)
        ElseIf TabControl1.SelectedIndex = 2 Then
        End If
    End Sub

    Private Sub コピーIDIToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles コピーIDIToolStripMenuItem.Click
        If TabControl1.SelectedIndex = 0 Then
            ' SubItems(3) holds table column 2. Tab 1 copies nothing, and a selected row is
            ' required.
            Clipboard.SetDataObject(ListView1.SelectedItems(0).SubItems(3).Text)
        ElseIf TabControl1.SelectedIndex = 1 Then
        ElseIf TabControl1.SelectedIndex = 2 Then
            Clipboard.SetDataObject(ListView3.SelectedItems(0).SubItems(3).Text)
        End If
    End Sub

    Private Sub コピーパスワードPToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles コピーパスワードPToolStripMenuItem.Click
        If TabControl1.SelectedIndex = 0 Then
            ' SubItems(4) holds table column 3. Tab 1 copies nothing, and a selected row is
            ' required.
            Clipboard.SetDataObject(ListView1.SelectedItems(0).SubItems(4).Text)
        ElseIf TabControl1.SelectedIndex = 1 Then
        ElseIf TabControl1.SelectedIndex = 2 Then
            Clipboard.SetDataObject(ListView3.SelectedItems(0).SubItems(4).Text)
        End If
    End Sub

    Private Sub ToolStripComboBox4_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripComboBox4.SelectedIndexChanged
        ' The combo box's selected index is used directly as a row index into ListView2, so the
        ' two must list rows in the same order. An index past the end of ListView2 throws. The
        ' value is passed through the shared strUrlT before Class1.MainWebOpenT is called.
        strUrlT = ListView2.Items.Item(ToolStripComboBox4.SelectedIndex).SubItems(6).Text
        Call Class1.MainWebOpenT()
    End Sub

    Private Sub ToolStripMenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem3.Click
        ' The menu item's Checked flag is the only state kept, and all three text boxes are set
        ' from it together, so they never differ in wrap mode through this handler.
        If ToolStripMenuItem3.Checked = False Then
            ToolStripMenuItem3.Checked = True
            Me.RichTextBox1.WordWrap = True
            Me.RichTextBox2.WordWrap = True
            Me.RichTextBox3.WordWrap = True
        Else
            ToolStripMenuItem3.Checked = False
            Me.RichTextBox1.WordWrap = False
            Me.RichTextBox2.WordWrap = False
            Me.RichTextBox3.WordWrap = False
        End If
    End Sub

End Class
