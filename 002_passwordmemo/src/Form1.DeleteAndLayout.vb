' Deletes the selected records of the active tab and reloads that tab's list, and also opens the
' settings dialog, moves the window to the task tray, lays out controls on resize, sorts columns
' and locks ListView1 column widths. Tab index 0, 1 and 2 pair with ListView1, ListView2 and
' ListView3 and with tables PPP, PPP2 and PPP3, and the delete handler reads
' TabControl1.SelectedIndex again at each step to choose among them. Three handlers pass through
' the same password gate built on frmPassOpen2 and intOpen2Check. Work is handed to other code
' through the shared Form and intListViewCount values. Width locking depends on
' ColumnWidthChanging setting intCheck4 before ColumnWidthChanged reads it.
Imports System.Data.OleDb
Imports System.IO

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declared WithEvents so that Handles clauses can bind to them. ToolStripComboBox4 is filled
    ''' from ListView2 when the window goes to the tray, and ToolStripButton12 is disabled after a
    ''' delete empties the first or second list.
    ''' </summary>
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents ToolStripComboBox4 As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripButton12 As System.Windows.Forms.ToolStripButton

    ''' <summary>
    ''' Deletes every selected row of the active tab from its table, then rebuilds that tab's list
    ''' from a fresh SELECT and resets the commands that depend on the selection.
    ''' </summary>
    Private Sub MenuItem14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem14.Click

        ' The password prompt is skipped when this action's visibility setting is empty or "非表示".
        ' Otherwise it is shown only when strOpenPassword2 is set, and an intOpen2Check of 2 after
        ' the dialog closes cancels the delete.
        If strOpenPassIn5Visible = vbNullString Or strOpenPassIn5Visible = "非表示" Then
            GoTo j1
        End If
        If strOpenPassword2 <> vbNullString Then
            Dim de As New frmPassOpen2
            de.ShowDialog()
            If intOpen2Check = 2 Then
                Return
            End If
        End If

j1:
        Cursor.Current = Cursors.WaitCursor
        Dim i, i2, i3, i4 As Integer  '作業用変数
        Dim strMessageReturn As String
        Dim lvi As New ListViewItem
        Dim lvi2 As New ListViewItem
        Try

            If TabControl1.SelectedIndex = 0 Then
                ' With nothing selected, Item(0) throws, and the Catch block logs and shows the
                ' error. SubItems(2) holds the record's database column 1, which is the same
                ' column the rebuild below uses to decide whether a row is listed.
                lvi = ListView1.SelectedItems.Item(0)
                If ListView1.SelectedItems.Count = 1 Then
                    strMessageReturn = MsgBox(lvi.SubItems(2).Text + "を削除してもよろしいですか？", MsgBoxStyle.YesNo, "メッセージ")
                Else
                    strMessageReturn = MsgBox("これらの" + ListView1.SelectedItems.Count.ToString + "個のレコードを削除してもよろしいですか？", MsgBoxStyle.YesNo, "メッセージ")
                End If
            ElseIf TabControl1.SelectedIndex = 1 Then
                lvi = ListView2.SelectedItems.Item(0)
                If ListView2.SelectedItems.Count = 1 Then
                    strMessageReturn = MsgBox(lvi.SubItems(2).Text + "を削除してもよろしいですか？", MsgBoxStyle.YesNo, "メッセージ")
                Else
                    strMessageReturn = MsgBox("これらの" + ListView2.SelectedItems.Count.ToString + "個のレコードを削除してもよろしいですか？", MsgBoxStyle.YesNo, "メッセージ")
                End If
            ElseIf TabControl1.SelectedIndex = 2 Then
                lvi = ListView3.SelectedItems.Item(0)
                If ListView3.SelectedItems.Count = 1 Then
                    strMessageReturn = MsgBox(lvi.SubItems(2).Text + "を削除してもよろしいですか？", MsgBoxStyle.YesNo, "メッセージ")
                Else
                    strMessageReturn = MsgBox("これらの" + ListView3.SelectedItems.Count.ToString + "個のレコードを削除してもよろしいですか？", MsgBoxStyle.YesNo, "メッセージ")
                End If
            End If
            ' strMessageReturn holds the MsgBoxResult as a string and is compared after
            ' conversion. Only No returns; Yes falls through to the delete.
            If strMessageReturn = MsgBoxResult.Yes Then
            ElseIf strMessageReturn = MsgBoxResult.No Then
                Return
            End If

            ' One open connection serves all the DELETE commands of this loop.
            oleCn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + AccessPath + ";Persist Security Info=False;Jet OLEDB:Database Password=" + "YOUR_DATABASE_PASSWORD"
            oleCn.Open()
            If TabControl1.SelectedIndex = 0 Then
                ' The list is cleared only after every delete has run, so SelectedItems stays the
                ' same throughout the loop. Each item's Text holds database column 0 (the ID), and
                ' CInt throws if that text is not numeric.
                For i = 1 To ListView1.SelectedItems.Count
                    lvi = ListView1.SelectedItems.Item(i - 1)
                    oleCmd = New OleDbCommand("DELETE FROM PPP " + " WHERE ID=?", oleCn)
                    oleCmd.Parameters.AddWithValue("@ID", CInt(lvi.Text))
                    oleCmd.ExecuteNonQuery()
                Next
            ElseIf TabControl1.SelectedIndex = 1 Then
                For i = 1 To ListView2.SelectedItems.Count
                    lvi = ListView2.SelectedItems.Item(i - 1)
                    oleCmd = New OleDbCommand("DELETE FROM PPP2 " + " WHERE ID=?", oleCn)
                    oleCmd.Parameters.AddWithValue("@ID", CInt(lvi.Text))
                    oleCmd.ExecuteNonQuery()
                Next
            ElseIf TabControl1.SelectedIndex = 2 Then
                For i = 1 To ListView3.SelectedItems.Count
                    lvi = ListView3.SelectedItems.Item(i - 1)
                    oleCmd = New OleDbCommand("DELETE FROM PPP3 " + " WHERE ID=?", oleCn)
                    oleCmd.Parameters.AddWithValue("@ID", CInt(lvi.Text))
                    oleCmd.ExecuteNonQuery()
                Next
            End If
            oleCn.Close()
            If TabControl1.SelectedIndex = 0 Then
                ' Clearing the list before the reload prevents rows from being listed twice.
                ListView1.Items.Clear()
            ElseIf TabControl1.SelectedIndex = 1 Then
                ListView2.Items.Clear()
            ElseIf TabControl1.SelectedIndex = 2 Then
                ListView3.Items.Clear()
            End If
            oleCn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + AccessPath + ";Persist Security Info=False;Jet OLEDB:Database Password=" + "YOUR_DATABASE_PASSWORD"
            oleCn.Open()
            If TabControl1.SelectedIndex = 0 Then
                oleCmd = New OleDbCommand("SELECT * FROM PPP ORDER BY HOSUTO12", oleCn)
            ElseIf TabControl1.SelectedIndex = 1 Then
                oleCmd = New OleDbCommand("SELECT * FROM PPP2 ORDER BY HOSUTO12", oleCn)
            ElseIf TabControl1.SelectedIndex = 2 Then
                oleCmd = New OleDbCommand("SELECT * FROM PPP3 ORDER BY HOSUTO12", oleCn)
            End If

            oleReader = oleCmd.ExecuteReader()
            ' intCount counts every row read, including rows that are not shown.
            intCount = 0

            While oleReader.Read()
                ' A row whose column 1 is null is counted but gets no list item. For example, 10
                ' rows with 2 nameless ones give 8 items and a count label of 10.
                If oleReader.IsDBNull(1) Then
                    intCount = intCount + 1
                Else
                    ' Sub-item order is ID, then database columns 7, 1, 2, 3, 5, 6, 8, 9, 10, 4,
                    ' 11 and 12. The column indexes that the ListView code uses depend on this
                    ' order, such as SubItems(2) for the name.
                    lvi2 = New ListViewItem
                    lvi2.Text = oleReader.GetInt32(0).ToString
                    If oleReader.IsDBNull(7) Then
                        lvi2.SubItems.Add("")
                    Else
                        lvi2.SubItems.Add(oleReader.GetString(7))
                    End If
                    lvi2.SubItems.Add(oleReader.GetString(1))
                    If oleReader.IsDBNull(2) Then
                        lvi2.SubItems.Add("")
                    Else
                        lvi2.SubItems.Add(oleReader.GetString(2))
                    End If
                    If oleReader.IsDBNull(3) Then
                        lvi2.SubItems.Add("")
                    Else
                        lvi2.SubItems.Add(oleReader.GetString(3))
                    End If
                    ' Columns 5 and 12 have no DBNull test. A null in either makes GetString
                    ' throw, which ends the reload in the Catch block.
                    lvi2.SubItems.Add(oleReader.GetString(5))
                    If oleReader.IsDBNull(6) Then
                        lvi2.SubItems.Add("")
                    Else
                        lvi2.SubItems.Add(oleReader.GetString(6))
                    End If
                    If oleReader.IsDBNull(8) Then
                        lvi2.SubItems.Add("")
                    Else
                        lvi2.SubItems.Add(oleReader.GetString(8))
                    End If
                    If oleReader.IsDBNull(9) Then
                        lvi2.SubItems.Add("")
                    Else
                        lvi2.SubItems.Add(oleReader.GetString(9))
                    End If
                    If oleReader.IsDBNull(10) Then
                        lvi2.SubItems.Add("")
                    Else
                        lvi2.SubItems.Add(oleReader.GetString(10))
                    End If
                    If oleReader.IsDBNull(4) Then
                        lvi2.SubItems.Add("")
                    Else
                        lvi2.SubItems.Add(oleReader.GetString(4))
                    End If
                    If oleReader.IsDBNull(11) Then
                        lvi2.SubItems.Add("")
                    Else
                        lvi2.SubItems.Add(oleReader.GetString(11))
                    End If
                    lvi2.SubItems.Add(oleReader.GetString(12))
                    If TabControl1.SelectedIndex = 0 Then
                        ListView1.Items.Add(lvi2)
                    ElseIf TabControl1.SelectedIndex = 1 Then
                        ListView2.Items.Add(lvi2)
                    ElseIf TabControl1.SelectedIndex = 2 Then
                        ListView3.Items.Add(lvi2)
                    End If
                    intCount = intCount + 1
                End If
            End While
            ' The detail box of the active tab is emptied because the rebuilt list has no
            ' selection to show.
            If TabControl1.SelectedIndex = 0 Then
                RichTextBox1.Text = vbNullString
            ElseIf TabControl1.SelectedIndex = 1 Then
                RichTextBox2.Text = vbNullString
            ElseIf TabControl1.SelectedIndex = 2 Then
                RichTextBox3.Text = vbNullString
            End If
            oleCn.Close()
            If TabControl1.SelectedIndex = 0 Then
                ' The count label receives intCount, not the number of list items, so rows without
                ' a name are included.
                Label2.Text = intCount
                Button1.Enabled = False
                ' Record-dependent commands are turned off only when the list is now empty. When
                ' rows remain, their state is left as it was.
                If ListView1.Items.Count = 0 Then
                    MenuItem8.Enabled = False
                    MenuItem9.Enabled = False
                    ToolStripButton1.Enabled = False
                    ToolStripButton6.Enabled = False
                    Me.ToolStripButton12.Enabled = False
                End If
            ElseIf TabControl1.SelectedIndex = 1 Then
                Label6.Text = intCount
                Button2.Enabled = False
                If ListView2.Items.Count = 0 Then
                    MenuItem8.Enabled = False
                    MenuItem9.Enabled = False
                    ToolStripButton1.Enabled = False
                    ToolStripButton6.Enabled = False
                    Me.ToolStripButton12.Enabled = False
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
            ' These commands need a selected item, and the rebuilt list has none, so they are
            ' disabled on every tab.
            MenuItem13.Enabled = False
            MenuItem14.Enabled = False
            ToolStripButton4.Enabled = False
            ToolStripButton5.Enabled = False
            ToolStripButton9.Enabled = False
            ToolStripButton10.Enabled = False
            ToolStripButton11.Enabled = False
            コピーToolStripMenuItem.Enabled = False
            ' Select-all is enabled according to RichTextBox1's text, whichever tab is active.
            If RichTextBox1.TextLength <> 0 Then
                Me.すべて選択AToolStripMenuItem.Enabled = True
            Else
                すべて選択AToolStripMenuItem.Enabled = False
            End If
        Catch ex As Exception
            ' Closes the connection that the Try block may have left open, then appends a
            ' timestamped line tagged "[メイン画面]" and the exception message to logu.txt in the
            ' current directory.
            oleCn.Close()
            If System.IO.File.Exists(Path.GetFullPath("./logu.txt")) Then
                TextFile = File.AppendText(Path.GetFullPath("./logu.txt"))
                TextFile.WriteLine(DateTime.Now.ToString + "[メイン画面]")
                TextFile.WriteLine(ex.Message)
                TextFile.Close()
            Else
                ' If the log file does not exist, it is created and closed first, and then opened
                ' for append like the existing-file branch.
                TextFile = File.CreateText(Path.GetFullPath("./logu.txt"))
                TextFile.Close()
                TextFile = File.AppendText(Path.GetFullPath("./logu.txt"))
                TextFile.WriteLine(DateTime.Now.ToString + "[メイン画面]")
                TextFile.WriteLine(ex.Message)
                TextFile.Close()
            End If
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "メッセージ")
        End Try
        Cursor.Current = Cursors.Arrow
    End Sub

    ''' <summary>
    ''' Opens Form5 modally after the same password gate as the delete handler, here keyed on
    ''' strOpenPassIn7Visible.
    ''' </summary>
    Private Sub MenuItem22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem22.Click
        '基本設定画面を表示'
        If strOpenPassIn7Visible = vbNullString Or strOpenPassIn7Visible = "非表示" Then
            GoTo j1
        End If
        If strOpenPassword2 <> vbNullString Then
            Dim de As New frmPassOpen2
            de.ShowDialog()
            If intOpen2Check = 2 Then
                Return
            End If
        End If

j1:     Dim openform As New Form5
        ' This form is stored in the shared Form value before the modal dialog runs.
        Form = Me
        openform.ShowDialog()
    End Sub

    Private Sub MenuItem6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem6.Click
        Me.Close()
    End Sub


    ''' <summary>
    ''' When the window is minimized, asks whether to move it to the task tray. Answering No leaves
    ''' it minimized on the taskbar.
    ''' </summary>
    Private Sub Form1_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Dim intA As Integer
        If Me.WindowState = FormWindowState.Minimized Then
            Dim intHowMess As Integer
            intHowMess = MsgBox("タスクトレイに格納しますか？", MsgBoxStyle.YesNo, "メッセージ")
            If intHowMess = MsgBoxResult.Yes Then
            ElseIf intHowMess = MsgBoxResult.No Then
                Exit Sub
            End If
            ' The tray menus are refilled from the current list names each time, so records added
            ' or deleted since the last minimize are reflected.
            ToolStripComboBox2.Items.Clear()
            ' These loops run over the listed items. Label2 and Label6 also count the rows that
            ' have no name and are not listed, so they cannot bound the loops.
            Do Until intA = ListView1.Items.Count
                ToolStripComboBox2.Items.Add(ListView1.Items.Item(intA).SubItems(2).Text)
                intA = intA + 1
            Loop
            ' Without this reset, the second loop would start at ListView1's item count rather
            ' than at 0.
            intA = 0
            ToolStripComboBox4.Items.Clear()
            Do Until intA = ListView2.Items.Count
                ToolStripComboBox4.Items.Add(ListView2.Items.Item(intA).SubItems(2).Text)
                intA = intA + 1
            Loop
            ' Only ListView1 and ListView2 names are copied. The form is hidden and the tray icon
            ' shown in its place.
            Me.Visible = False
            NotifyIcon1.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' In the maximized state every control is placed relative to the form size. In any other state
    ''' the fixed design layout is restored.
    ''' </summary>
    Private Sub Form1_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        If Me.WindowState = FormWindowState.Maximized Then
            ' Example: a maximized form of 1280 by 1000 gives a 1267 by 915 tab control, lists of
            ' 1252 by 545, detail boxes 1230 wide at (26, 554), and buttons 1086 wide at (4, 859).
            TabControl1.Size = New Size(Size.Width - 13, Size.Height - 85)
            ListView1.Size = New Size(Size.Width - 28, Size.Height - 455)
            ListView2.Size = New Size(Size.Width - 28, Size.Height - 455)
            ListView3.Size = New Size(Size.Width - 28, Size.Height - 455)
            RichTextBox1.Size = New Size(Size.Width - 50, 302)
            RichTextBox2.Size = New Size(Size.Width - 50, 302)
            RichTextBox3.Size = New Size(Size.Width - 50, 302)
            RichTextBox1.Location = New Point(26, Size.Height - 446)
            RichTextBox2.Location = New Point(26, Size.Height - 446)
            RichTextBox3.Location = New Point(26, Size.Height - 446)
            Button1.Size = New Size(Size.Width - 194, 24)
            Button2.Size = New Size(Size.Width - 194, 24)
            Button1.Location = New Point(4, Size.Height - 141)
            Button2.Location = New Point(4, Size.Height - 141)
            ' Labels 3, 4 and 7 form a strip at x = 4 with the same top and height as the detail
            ' box beside them, 302 here and 168 in the normal layout.
            Label3.Size = New Point(19, 302)
            Label4.Size = New Point(19, 302)
            Label7.Size = New Point(19, 302)
            ' The count caption and count value sit 64 pixels apart on the row of the launch
            ' button. The same positions are shared by all three tabs.
            Label1.Location = New Point(Size.Width - 185, Size.Height - 132)
            Label2.Location = New Point(Size.Width - 121, Size.Height - 132)
            Label3.Location = New Point(4, Size.Height - 446)
            Label5.Location = New Point(Size.Width - 185, Size.Height - 132)
            Label6.Location = New Point(Size.Width - 121, Size.Height - 132)
            Label4.Location = New Point(4, Size.Height - 446)
            Label8.Location = New Point(Size.Width - 185, Size.Height - 132)
            Label9.Location = New Point(Size.Width - 121, Size.Height - 132)
            Label7.Location = New Point(4, Size.Height - 446)
        Else
            ' This branch also runs for the Minimized state, so a restored window gets these sizes
            ' back.
            TabControl1.Size = New Size(972, 555)
            ListView1.Size = New Size(955, 320)
            ListView2.Size = New Size(955, 320)
            ListView3.Size = New Size(955, 320)
            RichTextBox1.Size = New Size(932, 168)
            RichTextBox2.Size = New Size(932, 168)
            RichTextBox3.Size = New Size(932, 168)
            RichTextBox1.Location = New Point(26, 329)
            RichTextBox2.Location = New Point(26, 329)
            RichTextBox3.Location = New Point(26, 329)
            Button1.Size = New Size(700, 24)
            Button2.Size = New Size(700, 24)
            Button1.Location = New Point(4, 500)
            Button2.Location = New Point(4, 500)
            Label3.Size = New Point(19, 168)
            Label4.Size = New Point(19, 168)
            Label7.Size = New Point(19, 168)
            Label1.Location = New Point(802, 508)
            Label2.Location = New Point(862, 508)
            Label3.Location = New Point(4, 329)
            Label5.Location = New Point(710, 508)
            Label6.Location = New Point(770, 508)
            Label4.Location = New Point(4, 329)
            Label8.Location = New Point(710, 508)
            Label9.Location = New Point(770, 508)
            Label7.Location = New Point(4, 329)
        End If
    End Sub


    ''' <summary>
    ''' Passes the ListView1 selection count and this form through shared values before calling
    ''' Class1.MainAutoLogin. The password gate here is keyed on strOpenPassIn9Visible.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If strOpenPassIn9Visible = vbNullString Or strOpenPassIn9Visible = "非表示" Then
            GoTo j1
        End If
        If strOpenPassword2 <> vbNullString Then
            Dim de As New frmPassOpen2
            de.ShowDialog()
            If intOpen2Check = 2 Then
                Return
            End If
        End If
j1:     Form = Me
        intListViewCount = ListView1.SelectedItems.Count
        Call Class1.MainAutoLogin()
    End Sub

    ''' <summary>
    ''' Unlike Button1, this handler has no password gate. It passes the ListView2 selection count
    ''' before calling Class1.MainWebOpen.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Form = Me
        intListViewCount = ListView2.SelectedItems.Count
        Call Class1.MainWebOpen()
    End Sub


    ''' <summary>
    ''' A new comparer is built on each click from the clicked column index and the text of
    ''' ToolStripComboBox1. All three lists read that same combo box.
    ''' </summary>
    Private Sub ListView1_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListView1.ColumnClick
        Me.ListView1.ListViewItemSorter = New ListViewItemComparer(e.Column, _
           ToolStripComboBox1.Text)
        'Call the sort method to manually sort.
        Me.ListView1.Sort()
    End Sub
    Private Sub ListView2_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListView2.ColumnClick
        'Create a new instance of the ListViewItemComparer class
        'and pass in the column that was clicked on and the
        'SortOrder to the constructor.
        Me.ListView2.ListViewItemSorter = New ListViewItemComparer(e.Column, _
           ToolStripComboBox1.Text)
        'Call the sort method to manually sort.
        Me.ListView2.Sort()
    End Sub
    Private Sub ListView3_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListView3.ColumnClick
        'Create a new instance of the ListViewItemComparer class
        'and pass in the column that was clicked on and the
        'SortOrder to the constructor.
        Me.ListView3.ListViewItemSorter = New ListViewItemComparer(e.Column, _
           ToolStripComboBox1.Text)
        'Call the sort method to manually sort.
        Me.ListView3.Sort()
    End Sub

    ''' <summary>
    ''' Snaps ListView1 columns back to fixed widths, but only after a ColumnWidthChanging event has
    ''' set intCheck4. Width changes not preceded by that event are left as they are.
    ''' </summary>
    Private Sub ListView1_ColumnWidthChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnWidthChangedEventArgs) Handles ListView1.ColumnWidthChanged
        If intCheck4 = 1 Then
            ' Each width is assigned only when it differs, so a column that already has its target
            ' width is not set again.
            If ListView1.Columns(0).Width <> 30 Then
                ListView1.Columns(0).Width = 30
            End If
            If ListView1.Columns(1).Width <> 110 Then
                ListView1.Columns(1).Width = 110
            End If
            If ListView1.Columns(2).Width <> 170 Then
                ListView1.Columns(2).Width = 170
            End If
            ' A column already at 0 stays hidden. Any other width becomes 180 or 0 according to
            ' the setting, so dragging column 3 to 250 gives 180 when strOpenIdVisible is empty or
            ' "表示", and 0 otherwise.
            If ListView1.Columns(3).Width <> 180 And ListView1.Columns(3).Width <> 0 Then
                If strOpenIdVisible = vbNullString Or strOpenIdVisible = "表示" Then
                    ListView1.Columns(3).Width = 180
                Else
                    ListView1.Columns(3).Width = 0
                End If
            End If
            ' Column 4 follows the same rule as column 3, driven by strOpenPassVisible.
            If ListView1.Columns(4).Width <> 180 And ListView1.Columns(4).Width <> 0 Then
                If strOpenPassVisible = vbNullString Or strOpenPassVisible = "表示" Then
                    ListView1.Columns(4).Width = 180
                Else
                    ListView1.Columns(4).Width = 0
                End If
            End If
            If ListView1.Columns(5).Width <> 120 Then
                ListView1.Columns(5).Width = 120
            End If
            If ListView1.Columns(6).Width <> 850 Then
                ListView1.Columns(6).Width = 850
            End If
            ' Columns 7 to 12 are always forced to zero width, so their data stays in the items
            ' but is never visible.
            If ListView1.Columns(7).Width <> 0 Then
                ListView1.Columns(7).Width = 0
            End If
            If ListView1.Columns(8).Width <> 0 Then
                ListView1.Columns(8).Width = 0
            End If
            If ListView1.Columns(9).Width <> 0 Then
                ListView1.Columns(9).Width = 0
            End If
            If ListView1.Columns(10).Width <> 0 Then
                ListView1.Columns(10).Width = 0
            End If
            If ListView1.Columns(11).Width <> 0 Then
                ListView1.Columns(11).Width = 0
            End If
            If ListView1.Columns(12).Width <> 0 Then
                ListView1.Columns(12).Width = 0
            End If
            ' Clearing the flag means only the next user-initiated resize triggers another
            ' snap-back.
            intCheck4 = 0
        End If
    End Sub

    ''' <summary>
    ''' Marks that a width change has started, which allows the next ColumnWidthChanged to restore
    ''' the fixed widths.
    ''' </summary>
    Private Sub ListView1_ColumnWidthChanging(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnWidthChangingEventArgs) Handles ListView1.ColumnWidthChanging
        intCheck4 = 1
    End Sub

End Class
