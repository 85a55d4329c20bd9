' Toolbar, menu, tray and text-box handlers of the main form act on whichever of three tabs is
' selected; each tab pairs a ListView with one table (PPP, PPP2 or PPP3) of the Jet OLE DB
' database at AccessPath. The delete and refresh handlers share one flow: set and open the shared
' oleCn, run commands through the shared oleCmd and oleReader, refill the tab's ListView, close
' the connection, then reset the count label and control states. Several handlers first pass a
' gate made of a per-action visibility flag, strOpenPassword2 and the frmPassOpen2 dialog. Other
' handlers place this form in Module1.Form and then open a modal dialog. Errors in the two
' database handlers are appended to logu.txt and shown in a message box.
Option Strict Off
Option Explicit On
Imports System.IO
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System.Data.Oledb
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Deletes every selected row of the active tab's table after a confirmation, then reloads that
    ''' table into its ListView. It clears the detail box and disables the controls that need a
    ''' selection, because reloading leaves nothing selected.
    ''' </summary>
    Private Sub ToolStripButton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton5.Click
        ' Option Strict Off lets the MsgBoxResult from MsgBox be stored in this String and
        ' compared back to vbYes and vbNo.
        Dim strDelete As String

        ' Gate shared by several handlers: when strOpenPassIn5Visible is Nothing or "非表示", no
        ' prompt appears. VB's string "=" treats Nothing and "" as equal, so an empty flag also
        ' skips the prompt. Otherwise frmPassOpen2 is shown only when strOpenPassword2 is set, and
        ' the handler returns if intOpen2Check is 2 afterwards.
        If strOpenPassIn5Visible = Nothing Or strOpenPassIn5Visible = "非表示" Then
        Else
            If Not strOpenPassword2 = Nothing Then
                Dim fm2 As New frmPassOpen2
                fm2.ShowDialog()
                If intOpen2Check = 2 Then Exit Sub
            End If
        End If


        Cursor.Current = Cursors.WaitCursor

        Try
            ' lvi first holds the first selected item, used for the single-item prompt. The same
            ' variable is reused for the delete loop and the reload, so no value carries over
            ' between those steps.
            Dim lvi As New ListViewItem
            If TabControl1.SelectedIndex = 0 Then
                lvi = ListView1.SelectedItems(0)
                If ListView1.SelectedItems.Count = 1 Then
                    ' Sub-item 2 holds table column 1, so a single-item prompt names the record by
                    ' that column. For more than one selection, the prompt gives the count
                    ' instead.
                    strDelete = MsgBox(lvi.SubItems(2).Text & "を削除してもよろしいですか？", MsgBoxStyle.YesNo, "メッセージ")
                Else
                    strDelete = MsgBox("これらの" & CStr(ListView1.SelectedItems.Count) & "個のレコードを削除してもよろしいですか？", MsgBoxStyle.YesNo, "メッセージ")
                End If
            ElseIf TabControl1.SelectedIndex = 1 Then
                lvi = ListView2.SelectedItems(0)
                If ListView2.SelectedItems.Count = 1 Then
                    strDelete = MsgBox(lvi.SubItems(2).Text & "を削除してもよろしいですか？", MsgBoxStyle.YesNo, "メッセージ")
                Else
                    strDelete = MsgBox("これらの" & CStr(ListView2.SelectedItems.Count) & "個のレコードを削除してもよろしいですか？", MsgBoxStyle.YesNo, "メッセージ")
                End If
            ElseIf TabControl1.SelectedIndex = 2 Then
                lvi = ListView3.SelectedItems(0)
                If ListView3.SelectedItems.Count = 1 Then
                    strDelete = MsgBox(lvi.SubItems(2).Text & "を削除してもよろしいですか？", MsgBoxStyle.YesNo, "メッセージ")
                Else
                    strDelete = MsgBox("これらの" & CStr(ListView3.SelectedItems.Count) & "個のレコードを削除してもよろしいですか？", MsgBoxStyle.YesNo, "メッセージ")
                End If
            End If
            ' The buttons are Yes and No only, so one of these two branches always runs, and only
            ' Yes goes on to the database.
            If strDelete = vbYes Then
            ElseIf strDelete = vbNo Then
                Exit Sub
            End If

            ' The connection string is assigned each time because oleCn is shared and closed after
            ' every use. An OleDbConnection only accepts a new ConnectionString while it is
            ' closed.
            oleCn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & AccessPath & ";Persist Security Info=False;Jet OLEDB:Database Password=YOUR_DB_PASSWORD"
            oleCn.Open()
            Dim i As Integer
            If TabControl1.SelectedIndex = 0 Then
                ' The items are read by position (i - 1) while the list is left untouched, so the
                ' indexes stay valid until every DELETE has run.
                For i = 1 To ListView1.SelectedItems.Count
                    lvi = ListView1.SelectedItems(i - 1)
                    ' OLE DB matches "?" placeholders by position, so the parameter name is
                    ' irrelevant. The value is the record ID, parsed from the item text that the
                    ' reload writes from column 0.
                    oleCmd = New OleDbCommand("DELETE FROM PPP" & "  WHERE ID=?", oleCn)
                    oleCmd.Parameters.AddWithValue("?", CInt(lvi.Text))
                    oleCmd.ExecuteNonQuery()
                Next

            ElseIf TabControl1.SelectedIndex = 1 Then
                For i = 1 To ListView2.SelectedItems.Count
                    lvi = ListView2.SelectedItems(i - 1)
                    oleCmd = New OleDbCommand("DELETE FROM PPP2" & "  WHERE ID=?", oleCn)
                    oleCmd.Parameters.AddWithValue("?", CInt(lvi.Text))
                    oleCmd.ExecuteNonQuery()
                Next
            ElseIf TabControl1.SelectedIndex = 2 Then
                For i = 1 To ListView3.SelectedItems.Count
                    lvi = ListView3.SelectedItems(i - 1)
                    oleCmd = New OleDbCommand("DELETE FROM PPP3" & "  WHERE ID=?", oleCn)
                    oleCmd.Parameters.AddWithValue("?", CInt(lvi.Text))
                    oleCmd.ExecuteNonQuery()
                Next
            End If
            ' The connection is closed between the deletes and the reload, so the reload opens it
            ' again below with the same string.
            oleCn.Close()

            ' Clearing the items also drops the selection. The controls disabled after the reload
            ' depend on that selection.
            If TabControl1.SelectedIndex = 0 Then
                ListView1.Items.Clear()
            ElseIf TabControl1.SelectedIndex = 1 Then
                ListView2.Items.Clear()
            ElseIf TabControl1.SelectedIndex = 2 Then
                ListView3.Items.Clear()
            End If

            oleCn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & AccessPath & ";Persist Security Info=False;Jet OLEDB:Database Password=YOUR_DB_PASSWORD"
            oleCn.Open()

            If TabControl1.SelectedIndex = 0 Then
                ' Each tab reloads its own table in HOSUTO12 order, so the list comes back in
                ' database order.
                oleCmd = New OleDbCommand("SELECT * FROM PPP ORDER BY HOSUTO12", oleCn)
            ElseIf TabControl1.SelectedIndex = 1 Then
                oleCmd = New OleDbCommand("SELECT * FROM PPP2 ORDER BY HOSUTO12", oleCn)
            ElseIf TabControl1.SelectedIndex = 2 Then
                oleCmd = New OleDbCommand("SELECT * FROM PPP3 ORDER BY HOSUTO12", oleCn)
            End If

            oleReader = oleCmd.ExecuteReader()
            ' intCount is incremented for every row read, including rows skipped because column 1
            ' is null. For example, 5 rows with one null in column 1 give 4 list items but a label
            ' of 5.
            intCount = 0

            While oleReader.Read()
                If oleReader.IsDBNull(1) Then
                    intCount = intCount + 1
                Else
                    ' Sub-items map to columns as follows: text = 0, then 7, 1, 2, 3, 5, 6, 8, 9,
                    ' 10, 4, 11, 12. So sub-item 3 is column 2, sub-item 6 is column 6 and
                    ' sub-item 12 is column 12; the copy buttons and the auto-login handler below
                    ' rely on this mapping. Nullable columns become "".
                    lvi = New ListViewItem
                    lvi.Text = oleReader.GetInt32(0).ToString
                    If oleReader.IsDBNull(7) Then
                        lvi.SubItems.Add("")
                    Else
                        lvi.SubItems.Add(oleReader.GetString(7))
                    End If
                    ' Column 1 needs no null test here because null rows were already diverted
                    ' above. Columns 5 and 12 are read without a test, so a null there raises an
                    ' exception that lands in the Catch block.
                    lvi.SubItems.Add(oleReader.GetString(1))
                    If oleReader.IsDBNull(2) Then
                        lvi.SubItems.Add("")
                    Else
                        lvi.SubItems.Add(oleReader.GetString(2))
                    End If
                    If oleReader.IsDBNull(3) Then
                        lvi.SubItems.Add("")
                    Else
                        lvi.SubItems.Add(oleReader.GetString(3))
                    End If
                    lvi.SubItems.Add(oleReader.GetString(5))
                    If oleReader.IsDBNull(6) Then
                        lvi.SubItems.Add("")
                    Else
                        lvi.SubItems.Add(oleReader.GetString(6))
                    End If
                    If oleReader.IsDBNull(8) Then
                        lvi.SubItems.Add("")
                    Else
                        lvi.SubItems.Add(oleReader.GetString(8))
                    End If
                    If oleReader.IsDBNull(9) Then
                        lvi.SubItems.Add("")
                    Else
                        lvi.SubItems.Add(oleReader.GetString(9))
                    End If
                    If oleReader.IsDBNull(10) Then
                        lvi.SubItems.Add("")
                    Else
                        lvi.SubItems.Add(oleReader.GetString(10))
                    End If
                    If oleReader.IsDBNull(4) Then
                        lvi.SubItems.Add("")
                    Else
                        lvi.SubItems.Add(oleReader.GetString(4))
                    End If
                    If oleReader.IsDBNull(11) Then
                        lvi.SubItems.Add("")
                    Else
                        lvi.SubItems.Add(oleReader.GetString(11))
                    End If


                    lvi.SubItems.Add(oleReader.GetString(12))

                    ' Each item goes only into the ListView of the tab whose table was queried.
                    If TabControl1.SelectedIndex = 0 Then
                        ListView1.Items.Add(lvi)
                    ElseIf TabControl1.SelectedIndex = 1 Then
                        ListView2.Items.Add(lvi)
                    ElseIf TabControl1.SelectedIndex = 2 Then
                        ListView3.Items.Add(lvi)
                    End If

                    intCount = intCount + 1
                End If
            End While


            ' The detail box of the active tab is emptied because no item stays selected to supply
            ' its text.
            If TabControl1.SelectedIndex = 0 Then
                RichTextBox1.Text = Nothing
            ElseIf TabControl1.SelectedIndex = 1 Then
                RichTextBox2.Text = Nothing
            ElseIf TabControl1.SelectedIndex = 2 Then
                RichTextBox3.Text = Nothing
            End If

            oleCn.Close()

            ' Each tab writes its count to its own label. Tabs 0 and 1 also disable Button1 or
            ' Button2. When the list is empty, the item-dependent menu items and buttons are
            ' disabled; ToolStripButton12 is included only on tabs 0 and 1.
            If TabControl1.SelectedIndex = 0 Then
                Label2.Text = CStr(intCount)
                Button1.Enabled = False
                If ListView1.Items.Count = 0 Then
                    MenuItem8.Enabled = False
                    MenuItem9.Enabled = False
                    ToolStripButton1.Enabled = False
                    ToolStripButton6.Enabled = False
                    ToolStripButton12.Enabled = False
                End If
            ElseIf TabControl1.SelectedIndex = 1 Then
                Label6.Text = CStr(intCount)
                Button2.Enabled = False
                If ListView2.Items.Count = 0 Then
                    MenuItem8.Enabled = False
                    MenuItem9.Enabled = False
                    ToolStripButton1.Enabled = False
                    ToolStripButton6.Enabled = False
                    ToolStripButton12.Enabled = False
                End If
            ElseIf TabControl1.SelectedIndex = 2 Then
                Label9.Text = CStr(intCount)
                If ListView3.Items.Count = 0 Then
                    MenuItem8.Enabled = False
                    MenuItem9.Enabled = False
                    ToolStripButton1.Enabled = False
                    ToolStripButton6.Enabled = False
                End If
            End If
            ' These selection-dependent controls are disabled on every tab, including this delete
            ' button itself, until a new selection enables them elsewhere.
            MenuItem13.Enabled = False
            MenuItem14.Enabled = False
            ToolStripButton4.Enabled = False
            ToolStripButton5.Enabled = False
            ToolStripButton9.Enabled = False
            ToolStripButton10.Enabled = False
            ToolStripButton11.Enabled = False
            コピーToolStripMenuItem.Enabled = False
            ' The select-all state always follows RichTextBox1, whatever the tab. After a tab 0
            ' reload it has just been emptied, so select-all ends disabled.
            If RichTextBox1.TextLength <> 0 Then
                すべて選択AToolStripMenuItem.Enabled = True
            Else
                すべて選択AToolStripMenuItem.Enabled = False
            End If


        Catch exp As Exception
            ' Closing oleCn here lets the next handler assign its ConnectionString and open it
            ' again.
            oleCn.Close()
            ' The log path is resolved against the current directory. A missing file is created
            ' first, then each entry adds a timestamp line tagged [メイン画面] followed by the
            ' exception message.
            If File.Exists(Path.GetFullPath("./logu.txt")) Then
                TextFile = File.AppendText(Path.GetFullPath("./logu.txt"))
                TextFile.WriteLine(Date.Now.ToString & "[メイン画面]")
                TextFile.WriteLine(exp.Message)
                TextFile.Close()
            Else
                TextFile = File.CreateText(Path.GetFullPath("./logu.txt"))
                TextFile.Close()
                TextFile = File.AppendText(Path.GetFullPath("./logu.txt"))
                TextFile.WriteLine(Date.Now.ToString & "[メイン画面]")
                TextFile.WriteLine(exp.Message)
                TextFile.Close()
            End If
            MsgBox(exp.Message, MsgBoxStyle.Exclamation, "メッセージ")
        End Try
        ' Reached after both the success path and the Catch path. A No answer exits earlier and
        ' leaves the cursor to WinForms.
        Cursor.Current = Cursors.Arrow
    End Sub

    ''' <summary>
    ''' After the same gate, driven by strOpenPassIn6Visible, this handler opens Form8 modally.
    ''' </summary>
    Private Sub ToolStripButton6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton6.Click

        If strOpenPassIn6Visible = Nothing Or strOpenPassIn6Visible = "非表示" Then
        Else
            If Not strOpenPassword2 = Nothing Then
                Dim fm2 As New frmPassOpen2
                fm2.ShowDialog()
                If intOpen2Check = 2 Then Exit Sub
            End If
        End If

        Dim Form8 As New Form8
        ' Module1.Form is set before ShowDialog, so the value is in place for the whole time Form8
        ' runs.
        Module1.Form = Me
        Form8.ShowDialog()
    End Sub

    ''' <summary>
    ''' Reloads the active tab's table into its ListView and assigns a comparer from sub-item index
    ''' 12 and the ToolStripComboBox1 text. It then resets the count label and control states the
    ''' same way the delete handler does.
    ''' </summary>
    Private Sub ToolStripButton7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton7.Click

        Cursor.Current = Cursors.WaitCursor
        Try
            If TabControl1.SelectedIndex = 0 Then
                ' The comparer is assigned before the items are cleared and re-added, so the
                ' refreshed list is ordered by it rather than only by HOSUTO12. Index 12 is the
                ' sub-item filled from column 12.
                ListView1.ListViewItemSorter = New ListViewItemComparer(12, ToolStripComboBox1.Text)
                ListView1.Items.Clear()
            ElseIf TabControl1.SelectedIndex = 1 Then
                ListView2.ListViewItemSorter = New ListViewItemComparer(12, ToolStripComboBox1.Text)
                ListView2.Items.Clear()
            ElseIf TabControl1.SelectedIndex = 2 Then
                ListView3.ListViewItemSorter = New ListViewItemComparer(12, ToolStripComboBox1.Text)
                ListView3.Items.Clear()
            End If

            oleCn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & AccessPath & ";Persist Security Info=False;Jet OLEDB:Database Password=YOUR_DB_PASSWORD"
            oleCn.Open()

            If TabControl1.SelectedIndex = 0 Then
                oleCmd = New OleDbCommand("SELECT * FROM PPP ORDER BY HOSUTO12", oleCn)
            ElseIf TabControl1.SelectedIndex = 1 Then
                oleCmd = New OleDbCommand("SELECT * FROM PPP2 ORDER BY HOSUTO12", oleCn)
            ElseIf TabControl1.SelectedIndex = 2 Then
                oleCmd = New OleDbCommand("SELECT * FROM PPP3 ORDER BY HOSUTO12", oleCn)
            End If

            oleReader = oleCmd.ExecuteReader()
            ' The counting rule and the column-to-sub-item mapping are the same as in the delete
            ' handler, so a change to one reload should be mirrored in the other.
            intCount = 0

            While oleReader.Read()
                If oleReader.IsDBNull(1) Then
                    intCount = intCount + 1
                Else

                    Dim lvi As New ListViewItem
                    lvi.Text = oleReader.GetInt32(0).ToString
                    If oleReader.IsDBNull(7) Then
                        lvi.SubItems.Add("")
                    Else
                        lvi.SubItems.Add(oleReader.GetString(7))
                    End If
                    lvi.SubItems.Add(oleReader.GetString(1))
                    If oleReader.IsDBNull(2) Then
                        lvi.SubItems.Add("")
                    Else
                        lvi.SubItems.Add(oleReader.GetString(2))
                    End If
                    If oleReader.IsDBNull(3) Then
                        lvi.SubItems.Add("")
                    Else
                        lvi.SubItems.Add(oleReader.GetString(3))
                    End If
                    lvi.SubItems.Add(oleReader.GetString(5))
                    If oleReader.IsDBNull(6) Then
                        lvi.SubItems.Add("")
                    Else
                        lvi.SubItems.Add(oleReader.GetString(6))
                    End If
                    If oleReader.IsDBNull(8) Then
                        lvi.SubItems.Add("")
                    Else
                        lvi.SubItems.Add(oleReader.GetString(8))
                    End If
                    If oleReader.IsDBNull(9) Then
                        lvi.SubItems.Add("")
                    Else
                        lvi.SubItems.Add(oleReader.GetString(9))
                    End If
                    If oleReader.IsDBNull(10) Then
                        lvi.SubItems.Add("")
                    Else
                        lvi.SubItems.Add(oleReader.GetString(10))
                    End If
                    If oleReader.IsDBNull(4) Then
                        lvi.SubItems.Add("")
                    Else
                        lvi.SubItems.Add(oleReader.GetString(4))
                    End If
                    If oleReader.IsDBNull(11) Then
                        lvi.SubItems.Add("")
                    Else
                        lvi.SubItems.Add(oleReader.GetString(11))
                    End If
                    lvi.SubItems.Add(oleReader.GetString(12))
                    ' Only this reload sets a tooltip on each item, using column 1; items rebuilt
                    ' by the delete handler get none.
                    lvi.ToolTipText = oleReader.GetString(1)
                    If TabControl1.SelectedIndex = 0 Then
                        ListView1.Items.Add(lvi)
                    ElseIf TabControl1.SelectedIndex = 1 Then
                        ListView2.Items.Add(lvi)
                    ElseIf TabControl1.SelectedIndex = 2 Then
                        ListView3.Items.Add(lvi)
                    End If

                    intCount = intCount + 1
                End If
            End While

            If TabControl1.SelectedIndex = 0 Then
                RichTextBox1.Text = Nothing
            ElseIf TabControl1.SelectedIndex = 1 Then
                RichTextBox2.Text = Nothing
            ElseIf TabControl1.SelectedIndex = 2 Then
                RichTextBox3.Text = Nothing
            End If

            oleCn.Close()

            ' Unlike the delete handler, an empty list here leaves ToolStripButton12 as it was.
            If TabControl1.SelectedIndex = 0 Then
                Label2.Text = CStr(intCount)
                Button1.Enabled = False
                If ListView1.Items.Count = 0 Then
                    MenuItem8.Enabled = False
                    MenuItem9.Enabled = False
                    ToolStripButton1.Enabled = False
                    ToolStripButton6.Enabled = False
                End If
            ElseIf TabControl1.SelectedIndex = 1 Then
                Label6.Text = CStr(intCount)
                Button2.Enabled = False
                If ListView2.Items.Count = 0 Then
                    MenuItem8.Enabled = False
                    MenuItem9.Enabled = False
                    ToolStripButton1.Enabled = False
                    ToolStripButton6.Enabled = False
                End If
            ElseIf TabControl1.SelectedIndex = 2 Then
                Label9.Text = CStr(intCount)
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
            If RichTextBox1.TextLength <> 0 Then
                すべて選択AToolStripMenuItem.Enabled = True
            Else
                すべて選択AToolStripMenuItem.Enabled = False
            End If


        Catch exp As Exception
            ' The Catch block closes oleCn and logs just as the delete handler does.
            oleCn.Close()
            If File.Exists(Path.GetFullPath("./logu.txt")) Then
                TextFile = File.AppendText(Path.GetFullPath("./logu.txt"))
                TextFile.WriteLine(Date.Now.ToString & "[メイン画面]")
                TextFile.WriteLine(exp.Message)
                TextFile.Close()
            Else
                TextFile = File.CreateText(Path.GetFullPath("./logu.txt"))
                TextFile.Close()
                TextFile = File.AppendText(Path.GetFullPath("./logu.txt"))
                TextFile.WriteLine(Date.Now.ToString & "[メイン画面]")
                TextFile.WriteLine(exp.Message)
                TextFile.Close()
            End If
            MsgBox(exp.Message, MsgBoxStyle.Exclamation, "メッセージ")
        End Try
        Cursor.Current = Cursors.Arrow
    End Sub

    ''' <summary>
    ''' Opens Form5 modally behind the gate keyed on strOpenPassIn7Visible.
    ''' </summary>
    Private Sub ToolStripButton8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton8.Click

        If strOpenPassIn7Visible = Nothing Or strOpenPassIn7Visible = "非表示" Then
        Else
            If Not strOpenPassword2 = Nothing Then
                Dim fm2 As New frmPassOpen2
                fm2.ShowDialog()
                If intOpen2Check = 2 Then Exit Sub
            End If
        End If


        Dim Form5 As New Form5
        Module1.Form = Me
        Form5.ShowDialog()
    End Sub

    ''' <summary>
    ''' Copies sub-item 6 (column 6) of the first selected item. At least one item must be selected,
    ''' since SelectedItems(0) is read directly. Tab 2 has an empty branch, so nothing is copied
    ''' there.
    ''' </summary>
    Private Sub ToolStripButton9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton9.Click

        If TabControl1.SelectedIndex = 0 Then
            Clipboard.SetDataObject(ListView1.SelectedItems(0).SubItems(6).Text)
        ElseIf TabControl1.SelectedIndex = 1 Then
            Clipboard.SetDataObject(ListView2.SelectedItems(0).SubItems(6).Text)
        ElseIf TabControl1.SelectedIndex = 2 Then
        End If
    End Sub

    ''' <summary>
    ''' Copies sub-item 3 (column 2) on tabs 0 and 2; the tab 1 branch is empty.
    ''' </summary>
    Private Sub ToolStripButton10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton10.Click
        If TabControl1.SelectedIndex = 0 Then
            Clipboard.SetDataObject(ListView1.SelectedItems(0).SubItems(3).Text)
        ElseIf TabControl1.SelectedIndex = 1 Then

        ElseIf TabControl1.SelectedIndex = 2 Then
            Clipboard.SetDataObject(ListView3.SelectedItems(0).SubItems(3).Text)
        End If
    End Sub

    ''' <summary>
    ''' Copies sub-item 4 (column 3) on tabs 0 and 2; the tab 1 branch is empty.
    ''' </summary>
    Private Sub ToolStripButton11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton11.Click

        If TabControl1.SelectedIndex = 0 Then
            Clipboard.SetDataObject(ListView1.SelectedItems(0).SubItems(4).Text)
        ElseIf TabControl1.SelectedIndex = 1 Then

        ElseIf TabControl1.SelectedIndex = 2 Then
            Clipboard.SetDataObject(ListView3.SelectedItems(0).SubItems(4).Text)
        End If
    End Sub

    ''' <summary>
    ''' Opens frmReportHtml modally with no password gate, after setting Module1.Form.
    ''' </summary>
    Private Sub MenuItem15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem15.Click
        Dim frmReportHtml As New frmReportHtml
        Module1.Form = Me
        frmReportHtml.ShowDialog()
    End Sub

    Private Sub 終了ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 終了ToolStripMenuItem.Click
        Close()
    End Sub

    ''' <summary>
    ''' A double-click on the tray icon always sets Visible. Only a minimized window is restored,
    ''' activated and has its tray icon hidden; otherwise the icon stays.
    ''' </summary>
    Private Sub NotifyIcon1_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NotifyIcon1.MouseDoubleClick
        Visible = True
        If WindowState = FormWindowState.Minimized Then
            WindowState = FormWindowState.Normal
            Activate()
            NotifyIcon1.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Behind the gate keyed on strOpenPassIn9Visible, copies six sub-items of a ListView1 item
    ''' into shared fields and calls Class1.MainAutoLoginT. It always reads ListView1, whatever the
    ''' active tab.
    ''' </summary>
    Private Sub ToolStripComboBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripComboBox2.SelectedIndexChanged

        If strOpenPassIn9Visible = Nothing Or strOpenPassIn9Visible = "非表示" Then
        Else
            If Not strOpenPassword2 = Nothing Then
                Dim fm2 As New frmPassOpen2
                fm2.ShowDialog()
                If intOpen2Check = 2 Then Exit Sub
            End If
        End If


        ' The combo box index is used as a ListView1 item index, so entry n must match item n. The
        ' sub-items read are 3, 4, 6, 7, 8 and 9, which hold columns 2, 3, 6, 8, 9 and 10.
        strIdT = ListView1.Items(ToolStripComboBox2.SelectedIndex).SubItems(3).Text
        strPassT = ListView1.Items(ToolStripComboBox2.SelectedIndex).SubItems(4).Text
        strUrlT = ListView1.Items(ToolStripComboBox2.SelectedIndex).SubItems(6).Text
        strInputIdT = ListView1.Items(ToolStripComboBox2.SelectedIndex).SubItems(7).Text
        strInputPassT = ListView1.Items(ToolStripComboBox2.SelectedIndex).SubItems(8).Text
        strInputLoginT = ListView1.Items(ToolStripComboBox2.SelectedIndex).SubItems(9).Text

        ' MainAutoLoginT takes no arguments, so the shared fields must be assigned before this
        ' call.
        Class1.MainAutoLoginT()


    End Sub

    ''' <summary>
    ''' Copies only the selected text of the active tab's detail box to the clipboard.
    ''' </summary>
    Private Sub コピーToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles コピーToolStripMenuItem.Click

        If TabControl1.SelectedIndex = 0 Then
            Clipboard.SetDataObject(RichTextBox1.SelectedText)
        ElseIf TabControl1.SelectedIndex = 1 Then
            Clipboard.SetDataObject(RichTextBox2.SelectedText)
        ElseIf TabControl1.SelectedIndex = 2 Then
            Clipboard.SetDataObject(RichTextBox3.SelectedText)
        End If

    End Sub

    ''' <summary>
    ''' Shared Click handler for all three detail boxes. It disables Copy and enables Select All
    ''' only when the active tab's box has text.
    ''' </summary>
    Private Sub RichTextBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RichTextBox1.Click, RichTextBox2.Click, RichTextBox3.Click


        コピーToolStripMenuItem.Enabled = False
        If TabControl1.SelectedIndex = 0 Then
            If RichTextBox1.TextLength <> 0 Then
                すべて選択AToolStripMenuItem.Enabled = True
            Else
                すべて選択AToolStripMenuItem.Enabled = False
            End If
        ElseIf TabControl1.SelectedIndex = 1 Then
            If RichTextBox2.TextLength <> 0 Then
                すべて選択AToolStripMenuItem.Enabled = True
            Else
                すべて選択AToolStripMenuItem.Enabled = False
            End If

        ElseIf TabControl1.SelectedIndex = 2 Then
            If RichTextBox3.TextLength <> 0 Then
                すべて選択AToolStripMenuItem.Enabled = True
            Else
                すべて選択AToolStripMenuItem.Enabled = False
            End If

        End If

    End Sub


    ''' <summary>
    ''' Mouse movement over a detail box enables Copy once its selection is non-empty. This handler
    ''' never disables Copy; the Click handler and the reloads do that.
    ''' </summary>
    Private Sub RichTextBox1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RichTextBox1.MouseMove, RichTextBox2.MouseMove, RichTextBox3.MouseMove

        If TabControl1.SelectedIndex = 0 Then
            If Not RichTextBox1.SelectedText = Nothing Then
                コピーToolStripMenuItem.Enabled = True
            End If
        ElseIf TabControl1.SelectedIndex = 1 Then
            If Not RichTextBox2.SelectedText = Nothing Then
                コピーToolStripMenuItem.Enabled = True
            End If

        ElseIf TabControl1.SelectedIndex = 2 Then
            If Not RichTextBox3.SelectedText = Nothing Then
                コピーToolStripMenuItem.Enabled = True
            End If

        End If

    End Sub

    ''' <summary>
    ''' After selecting all the text, Select All is disabled. A following mouse move then enables
    ''' Copy because the selection is now non-empty.
    ''' </summary>
    Private Sub すべて選択AToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles すべて選択AToolStripMenuItem.Click
        If TabControl1.SelectedIndex = 0 Then
            RichTextBox1.SelectAll()

        ElseIf TabControl1.SelectedIndex = 1 Then
            RichTextBox2.SelectAll()

        ElseIf TabControl1.SelectedIndex = 2 Then
            RichTextBox3.SelectAll()

        End If
        すべて選択AToolStripMenuItem.Enabled = False
    End Sub

    Private Sub ToolStripComboBox3_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripComboBox3.SelectedIndexChanged
        ' The combo text is read as a percentage, so "80" gives an Opacity of 0.8. CDbl throws on
        ' non-numeric text, and this handler has no Try.
        Opacity = CDbl(ToolStripComboBox3.Text) / 100
    End Sub

    ''' <summary>
    ''' Opens frmAutoAnAbout modally behind the gate keyed on strOpenPassIn8Visible.
    ''' </summary>
    Private Sub ToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem2.Click


        If strOpenPassIn8Visible = Nothing Or strOpenPassIn8Visible = "非表示" Then
        Else
            If Not strOpenPassword2 = Nothing Then
                Dim fm2 As New frmPassOpen2
                fm2.ShowDialog()
                If intOpen2Check = 2 Then Exit Sub
            End If
        End If

        Dim frmAutoAnAbout As New frmAutoAnAbout
        Module1.Form = Me
        frmAutoAnAbout.ShowDialog()


    End Sub

    ''' <summary>
    ''' Opens Form6 modally behind the gate keyed on strOpenPassIn1Visible.
    ''' </summary>
    Private Sub 印刷ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 印刷ToolStripMenuItem.Click

        If strOpenPassIn1Visible = Nothing Or strOpenPassIn1Visible = "非表示" Then
        Else
            If Not strOpenPassword2 = Nothing Then
                Dim fm2 As New frmPassOpen2
                fm2.ShowDialog()
                If intOpen2Check = 2 Then Exit Sub
            End If
        End If

        Dim Form6 As New Form6
        Module1.Form = Me
        Form6.ShowDialog()
    End Sub

End Class
