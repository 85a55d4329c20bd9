Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.IO
Partial Public Class Form1
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Holds a ListViewListner built from one of the three lists in Form1_Load; nothing else in
	''' this class reads the field.
	''' </summary>
	Dim clsLvwMsg As ListViewListner
    ''' <summary>
    ''' The WithEvents declarations below let the Handles clauses bind to these controls.
    ''' ToolStripButton4, 5, 9, 10 and 11 are switched together by every selection handler, by the
    ''' tab handler, by Load and by refresh, so a new command that depends on the selection needs
    ''' the same treatment in each place.
    ''' </summary>
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton4 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton5 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton6 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton9 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton10 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton11 As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' Shows SubItems(10) of the single selected ListView1 item, and is cleared whenever the
    ''' selection is empty, multiple or the list is refreshed.
    ''' </summary>
    Friend WithEvents RichTextBox1 As System.Windows.Forms.RichTextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    ''' <summary>
    ''' Holds ListView1's row count as plain digits; the tab handler reads it back with Val, so any
    ''' text added here must keep the number first.
    ''' </summary>
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    ''' <summary>
    ''' Second tab's list, filled from table PPP2, with its column widths pinned by its own
    ''' ColumnWidthChanged handler.
    ''' </summary>
    Friend WithEvents ListView2 As System.Windows.Forms.ListView
    Friend WithEvents RichTextBox2 As System.Windows.Forms.RichTextBox
    ''' <summary>
    ''' Row count for ListView2, written by Load and by refresh on tab 1.
    ''' </summary>
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents RichTextBox3 As System.Windows.Forms.RichTextBox
    Friend WithEvents ListView3 As System.Windows.Forms.ListView
    ''' <summary>
    ''' Row count for ListView3, written by Load and by refresh on tab 2.
    ''' </summary>
    Friend WithEvents Label9 As System.Windows.Forms.Label
	''' <summary>
	''' Runs when the window has closed.
	''' </summary>
	Private Sub Form1_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Closing the form empties the system clipboard, whichever program put the content there.
        Clipboard.Clear()
    End Sub
    ''' <summary>
    ''' Runs the start-up sequence in a fixed order: back up the database, run TableMake, read the
    ''' ENVIRONMENT settings row, size the ID and password columns, fetch web data, pick the login
    ''' path, then either record this host or ask for the password, and finally fill the three lists
    ''' and their counts. Any exception in these steps jumps to the Catch, which logs and reports it
    ''' and leaves whatever was already filled on screen.
    ''' </summary>
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The wait cursor is set before the Try and put back to the arrow after it, so both a
        ' normal run and a caught error restore it.
        Cursor.Current = Cursors.WaitCursor
        Try
            ' The field keeps only the last listener created, the one for ListView3.
            clsLvwMsg = New ListViewListner(ListView1)
            clsLvwMsg = New ListViewListner(ListView2)
            clsLvwMsg = New ListViewListner(ListView3)
            Try
                ' Each start copies the database over backup.mdb. If that copy throws, for example
                ' because the database is missing or locked, backup.mdb is copied back instead. If
                ' the restore also fails, the outer Catch handles it. backup.mdb therefore holds
                ' the database as of the last successful start-up copy.
                File.Copy(Directory.GetCurrentDirectory & "\autologin.mdb", Directory.GetCurrentDirectory & "\backup.mdb", True)
            Catch ex As Exception
                ' The True argument lets the restore overwrite an existing autologin.mdb.
                File.Copy(Directory.GetCurrentDirectory & "\backup.mdb", Directory.GetCurrentDirectory & "\autologin.mdb", True)
            End Try
            ' TableMake runs before the connection is opened below.
            TableMake()
            ' intStep serves twice: first as the part counter when the stored address is split,
            ' then as the table selector for the three-list load.
            Dim intStep As Integer
            intStep = 1
            ' wk_data receives the parts of the split address, and wk_data2 holds the raw column
            ' text before splitting.
            Dim wk_data() As String
            Dim wk_data2 As String
            ' The Jet 4.0 OLE DB provider exists only as 32-bit, so the process must run as 32-bit
            ' to open this database.
            oleCn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & AccessPath & ";Persist Security Info=False;Jet OLEDB:Database Password=YOUR_DB_PASSWORD"
            ' This connection serves the settings read and, on a first run, the RECORD insert. It
            ' is closed either on a failed password check or just before the record dialog.
            oleCn.Open()
            ' SELECT * makes the numeric column positions used below follow ENVIRONMENT's column
            ' order, so adding or reordering columns in that table shifts every index read here.
            oleCmd = New OleDb.OleDbCommand("SELECT * FROM ENVIRONMENT WHERE ID=1", oleCn)
            oleReader = oleCmd.ExecuteReader
            ' If no ENVIRONMENT row has ID=1, the loop body never runs and every setting keeps the
            ' value it held before.
            While oleReader.Read
                ' Each column is tested with IsDBNull before GetString, because GetString throws
                ' on a database null. A null becomes an empty string, which the handlers treat as
                ' the default for the setting.
                If oleReader.IsDBNull(1) Then
                    strOpenPassword = VB.Constants.vbNullString
                Else
                    strOpenPassword = oleReader.GetString(1)
                End If
                If oleReader.IsDBNull(2) Then
                    strOpenId = VB.Constants.vbNullString
                Else
                    strOpenId = oleReader.GetString(2)
                End If
                If oleReader.IsDBNull(3) Then
                    strOpenTouroku = VB.Constants.vbNullString
                Else
                    strOpenTouroku = oleReader.GetString(3)
                End If
                If oleReader.IsDBNull(4) Then
                    strOpenUpdate = VB.Constants.vbNullString
                Else
                    strOpenUpdate = oleReader.GetString(4)
                End If
                If oleReader.IsDBNull(5) Then
                    strOpenIdVisible = VB.Constants.vbNullString
                Else
                    strOpenIdVisible = oleReader.GetString(5)
                End If
                If oleReader.IsDBNull(6) Then
                    strOpenPassVisible = VB.Constants.vbNullString
                Else
                    strOpenPassVisible = oleReader.GetString(6)
                End If
                ' Columns 7 to 15 fill the nine prompt settings strOpenPassIn1Visible to
                ' strOpenPassIn9Visible in order. The menu and toolbar handlers each compare one
                ' of them with empty or "非表示" before asking for the second password.
                If oleReader.IsDBNull(7) Then
                    strOpenPassIn1Visible = VB.Constants.vbNullString
                Else
                    strOpenPassIn1Visible = oleReader.GetString(7)
                End If
                If oleReader.IsDBNull(8) Then
                    strOpenPassIn2Visible = VB.Constants.vbNullString
                Else
                    strOpenPassIn2Visible = oleReader.GetString(8)
                End If
                If oleReader.IsDBNull(9) Then
                    strOpenPassIn3Visible = VB.Constants.vbNullString
                Else
                    strOpenPassIn3Visible = oleReader.GetString(9)
                End If
                If oleReader.IsDBNull(10) Then
                    strOpenPassIn4Visible = VB.Constants.vbNullString
                Else
                    strOpenPassIn4Visible = oleReader.GetString(10)
                End If
                If oleReader.IsDBNull(11) Then
                    strOpenPassIn5Visible = VB.Constants.vbNullString
                Else
                    strOpenPassIn5Visible = oleReader.GetString(11)
                End If
                If oleReader.IsDBNull(12) Then
                    strOpenPassIn6Visible = VB.Constants.vbNullString
                Else
                    strOpenPassIn6Visible = oleReader.GetString(12)
                End If
                If oleReader.IsDBNull(13) Then
                    strOpenPassIn7Visible = VB.Constants.vbNullString
                Else
                    strOpenPassIn7Visible = oleReader.GetString(13)
                End If
                If oleReader.IsDBNull(14) Then
                    strOpenPassIn8Visible = VB.Constants.vbNullString
                Else
                    strOpenPassIn8Visible = oleReader.GetString(14)
                End If
                If oleReader.IsDBNull(15) Then
                    strOpenPassIn9Visible = VB.Constants.vbNullString
                Else
                    strOpenPassIn9Visible = oleReader.GetString(15)
                End If
                ' A non-empty strOpenPassword2 is what makes the gated commands show frmPassOpen2.
                ' With it empty, no command prompts whatever the visibility settings hold.
                If oleReader.IsDBNull(16) Then
                    strOpenPassword2 = VB.Constants.vbNullString
                Else
                    strOpenPassword2 = oleReader.GetString(16)
                End If
                ' Columns 17 and 18 drive ID copy and password copy in the selection and tab
                ' handlers, where empty is treated the same as "有効".
                If oleReader.IsDBNull(17) Then
                    strOpenCbIdEnabled = VB.Constants.vbNullString
                Else
                    strOpenCbIdEnabled = oleReader.GetString(17)
                End If
                If oleReader.IsDBNull(18) Then
                    strOpenCbPassEnabled = VB.Constants.vbNullString
                Else
                    strOpenCbPassEnabled = oleReader.GetString(18)
                End If
                If oleReader.IsDBNull(19) Then
                    ' A null stored address becomes "...", the marker checked further down that
                    ' keeps the ordinary login.
                    strOpenGrobalAddress = "..."
                Else
                    ' The address text is only split when it is not null, so wk_data keeps its
                    ' previous contents on a null row.
                    wk_data2 = oleReader.GetString(19)
                    ' Only the first four dot-separated parts are kept and rejoined, so
                    ' "a.b.c.d.e" becomes "a.b.c.d". Fewer parts are kept as they are. An empty
                    ' string gives an empty address, which is not the "..." marker.
                    wk_data = wk_data2.Split(New Char() {"."c})
                    ' The counter restarts at 1 for each row, so only the first four parts of this
                    ' row's address are joined.
                    intStep = 1
                    ' Parts after the fourth still pass through the loop, but intStep 5 and above
                    ' match no branch, so they are dropped.
                    For Each s As String In wk_data
                        If intStep = 1 Then
                            strOpenGrobalAddress = s
                        ElseIf intStep = 2 Then
                            strOpenGrobalAddress = strOpenGrobalAddress & "." & s
                        ElseIf intStep = 3 Then
                            strOpenGrobalAddress = strOpenGrobalAddress & "." & s
                        ElseIf intStep = 4 Then
                            strOpenGrobalAddress = strOpenGrobalAddress & "." & s
                        End If
                        intStep = intStep + 1
                    Next
                End If
                ' The global ID and password are read here and used below to replace the main ID
                ' and password when the stored address differs from the current one.
                If oleReader.IsDBNull(20) Then
                    strOpenGrobalId = VB.Constants.vbNullString
                Else
                    strOpenGrobalId = oleReader.GetString(20)
                End If
                If oleReader.IsDBNull(21) Then
                    strOpenGroballPassword = VB.Constants.vbNullString
                Else
                    strOpenGroballPassword = oleReader.GetString(21)
                End If
                ' Each mail field is loaded into both the strOpenMail and strOpenBMail variable
                ' with the same value.
                If oleReader.IsDBNull(22) Then
                    strOpenMailSmtp = VB.Constants.vbNullString
                    strOpenBMailSmtp = VB.Constants.vbNullString
                Else
                    strOpenMailSmtp = oleReader.GetString(22)
                    strOpenBMailSmtp = oleReader.GetString(22)
                End If
                If oleReader.IsDBNull(23) Then
                    strOpenMailId = VB.Constants.vbNullString
                    strOpenBMailId = VB.Constants.vbNullString
                Else
                    strOpenMailId = oleReader.GetString(23)
                    strOpenBMailId = oleReader.GetString(23)
                End If
                If oleReader.IsDBNull(24) Then
                    strOpenMailPassword = VB.Constants.vbNullString
                    strOpenBMailPassword = VB.Constants.vbNullString
                Else
                    strOpenMailPassword = oleReader.GetString(24)
                    strOpenBMailPassword = oleReader.GetString(24)
                End If
                If oleReader.IsDBNull(25) Then
                    strOpenMailAddress = VB.Constants.vbNullString
                    strOpenBMailAddress = VB.Constants.vbNullString
                Else
                    strOpenMailAddress = oleReader.GetString(25)
                    strOpenBMailAddress = oleReader.GetString(25)
                End If
            End While
            ' The reader is closed before the connection runs another command.
            oleReader.Close()
            'ID表示
            If strOpenIdVisible = VB.Constants.vbNullString Or strOpenIdVisible = "表示" Then
                ' Only ListView1 and ListView3 follow the setting. ListView2's columns 3 and 4 are
                ' held at width 0 by its own width handler.
                ListView1.Columns.Item(3).Width = 180
                ListView3.Columns.Item(3).Width = 180
            Else
                ListView1.Columns.Item(3).Width = 0
                ListView3.Columns.Item(3).Width = 0
            End If
            'PASS表示
            If strOpenPassVisible = VB.Constants.vbNullString Or strOpenPassVisible = "表示" Then
                ' The same empty-or-"表示" rule as the ID column, applied to column 4.
                ListView1.Columns.Item(4).Width = 180
                ListView3.Columns.Item(4).Width = 180
            Else
                ListView1.Columns.Item(4).Width = 0
                ListView3.Columns.Item(4).Width = 0
            End If
            'Web情報取得
            Class1.WebDataGet()
            'グローバルアドレス・ID・PASS取得
            If strOpenGrobalAddress = "..." Then
                ' strComent records which login path was taken: "①" when no address is stored, or
                ' when the stored address equals the current one.
                strComent = "①"
            Else
                ' The stored address is compared with strWebDataGrobalIpAddress, which is read
                ' after Class1.WebDataGet has run.
                If strOpenGrobalAddress = strWebDataGrobalIpAddress Then
                    strComent = "①"
                Else
                    ' With both global values empty, the main ID and password stay as loaded and
                    ' strComent is not set on this path.
                    If strOpenGrobalId = VB.Constants.vbNullString And strOpenGroballPassword = VB.Constants.vbNullString Then
                    Else
                        ' For example, if the stored address differs from the current one and the
                        ' global ID is set, the global pair replaces the main pair, so the empty
                        ' check and the prompt below use the global values.
                        strOpenId = strOpenGrobalId
                        strOpenPassword = strOpenGroballPassword
                        strComent = "②"
                    End If
                End If
            End If
            'メインパスワード
            If strOpenId = VB.Constants.vbNullString And strOpenPassword = VB.Constants.vbNullString Then
                ' The prompt is skipped only when both the ID and the password are empty. If just
                ' one is set, the else branch still shows frmPassOpen.
                Dim wk_record As String
                ' OLE DB binds "?" parameters by position, not by name, so the AddWithValue calls
                ' must stay in the order of this column list.
                wk_record = "INSERT INTO RECORD(" & "HOSUTO,HOSUTO2,HOSUTO3,HOSUTO4,HOSUTO5,HOSUTO6" & ") VALUES(?,?,?,?,?,?)"
                oleCmd = New OleDb.OleDbCommand(wk_record, oleCn)
                ' Concatenating with "" turns a Nothing host name into an empty string, so the
                ' parameter is never null.
                oleCmd.Parameters.AddWithValue("HOSUTO", strWebDataHosuName & "")
                ' Stored as "<local>/<global>" in a single column.
                oleCmd.Parameters.AddWithValue("HOSUTO2", strWebDataLocalIpAddress.ToString & "/" & strWebDataGrobalIpAddress)
                oleCmd.Parameters.AddWithValue("HOSUTO3", "")
                oleCmd.Parameters.AddWithValue("HOSUTO4", "")
                ' CStr(Date.Now) formats with the current culture, so the stored text follows the
                ' machine's date settings.
                oleCmd.Parameters.AddWithValue("HOSUTO5", CStr(Date.Now))
                ' The count column is written as the text "0", not as a number.
                oleCmd.Parameters.AddWithValue("HOSUTO6", "0")
                oleCmd.ExecuteNonQuery()
            Else
                ' The dialog runs modally, and its outcome is read afterwards from intOpenCheck.
                Dim frmPassOpen As New frmPassOpen
                frmPassOpen.ShowDialog()
                ' A result of 2 closes the connection and the form before any list is loaded.
                If intOpenCheck = 2 Then
                    oleCn.Close()
                    Close()
                    Exit Sub
                End If
            End If
            ' The connection is closed before the record dialog and reopened once for each of the
            ' three tables below.
            oleCn.Close()
            ' The record dialog opens on both paths, after a first-run insert or after a passed
            ' password check.
            Dim dlg As New frmRecordAbout
            dlg.ShowDialog()
            ' intStep is reused as the table selector: 1 is PPP into ListView1, 2 is PPP2 into
            ' ListView2, 3 is PPP3 into ListView3. The loop ends at 4.
            intStep = 1
            ' Three passes run, for intStep 1, 2 and 3. The increment at the end of each pass
            ' makes the test fail at 4.
            While intStep <> 4
                ' The connection string is set again on each pass, with the same value as the
                ' settings read.
                oleCn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & AccessPath & ";Persist Security Info=False;Jet OLEDB:Database Password=YOUR_DB_PASSWORD"
                oleCn.Open()
                If intStep = 1 Then
                    ' Rows arrive ordered by HOSUTO12, and items are appended in that order.
                    oleCmd = New OleDb.OleDbCommand("SELECT * FROM PPP ORDER BY HOSUTO12", oleCn)
                ElseIf intStep = 2 Then
                    oleCmd = New OleDb.OleDbCommand("SELECT * FROM PPP2 ORDER BY HOSUTO12", oleCn)
                ElseIf intStep = 3 Then
                    oleCmd = New OleDb.OleDbCommand("SELECT * FROM PPP3 ORDER BY HOSUTO12", oleCn)
                End If
                oleReader = oleCmd.ExecuteReader
                While oleReader.Read
                    ' A row with a null column 1 is counted but not listed, so a count label can
                    ' exceed the visible rows. The three counters are not reset before this loop
                    ' and add to their earlier values.
                    If oleReader.IsDBNull(1) Then
                        If intStep = 1 Then
                            intCount = intCount + 1
                        ElseIf intStep = 2 Then
                            intCount2 = intCount2 + 1
                        ElseIf intStep = 3 Then
                            intCount3 = intCount3 + 1
                        End If
                    Else
                        Dim lvwItem As ListViewItem
                        lvwItem = New ListViewItem()
                        ' After the ID text, the sub-items follow reader columns 7, 1, 2, 3, 5, 6,
                        ' 8, 9, 10, 4, 11, 12. List index 12 therefore holds reader column 12, the
                        ' column the refresh sorter uses. Columns 5 and 12 are read without a null
                        ' check, so a null there throws and ends the load in the Catch.
                        lvwItem.Text = oleReader.GetInt32(0).ToString

                        If oleReader.IsDBNull(7) Then
                            lvwItem.SubItems.Add("")
                        Else
                            lvwItem.SubItems.Add(oleReader.GetString(7))
                        End If
                        lvwItem.SubItems.Add(oleReader.GetString(1))
                        If oleReader.IsDBNull(2) Then
                            lvwItem.SubItems.Add("")
                        Else
                            lvwItem.SubItems.Add(oleReader.GetString(2))
                        End If
                        If oleReader.IsDBNull(3) Then
                            lvwItem.SubItems.Add("")
                        Else
                            lvwItem.SubItems.Add(oleReader.GetString(3))
                        End If
                        lvwItem.SubItems.Add(oleReader.GetString(5))
                        If oleReader.IsDBNull(6) Then
                            lvwItem.SubItems.Add("")
                        Else
                            lvwItem.SubItems.Add(oleReader.GetString(6))
                        End If
                        If oleReader.IsDBNull(8) Then
                            lvwItem.SubItems.Add("")
                        Else
                            lvwItem.SubItems.Add(oleReader.GetString(8))
                        End If
                        If oleReader.IsDBNull(9) Then
                            lvwItem.SubItems.Add("")
                        Else
                            lvwItem.SubItems.Add(oleReader.GetString(9))
                        End If
                        If oleReader.IsDBNull(10) Then
                            lvwItem.SubItems.Add("")
                        Else
                            lvwItem.SubItems.Add(oleReader.GetString(10))
                        End If
                        If oleReader.IsDBNull(4) Then
                            lvwItem.SubItems.Add("")
                        Else
                            lvwItem.SubItems.Add(oleReader.GetString(4))
                        End If
                        If oleReader.IsDBNull(11) Then
                            lvwItem.SubItems.Add("")
                        Else
                            lvwItem.SubItems.Add(oleReader.GetString(11))
                        End If
                        lvwItem.SubItems.Add(oleReader.GetString(12))
                        ' The tooltip repeats reader column 1, which also fills the second
                        ' sub-item.
                        lvwItem.ToolTipText = oleReader.GetString(1)
                        If intStep = 1 Then
                            ' Only rows with a non-null column 1 reach the list, but both branches
                            ' of the null test add one to the counter.
                            ListView1.Items.Add(lvwItem)
                            intCount = intCount + 1
                        ElseIf intStep = 2 Then
                            ListView2.Items.Add(lvwItem)
                            intCount2 = intCount2 + 1
                        ElseIf intStep = 3 Then
                            ListView3.Items.Add(lvwItem)
                            intCount3 = intCount3 + 1
                        End If
                    End If
                End While
                ' The connection is closed after each table and reopened at the top of the next
                ' pass.
                oleCn.Close()
                intStep = intStep + 1
            End While
            ' The labels take the running counters. The tab handler later parses them with Val, so
            ' "12" enables the list commands and "0" disables them.
            Label2.Text = CStr(intCount)
            Label6.Text = CStr(intCount2)
            Label9.Text = CStr(intCount3)
            ' No item is selected after loading, so the URL buttons start off until a
            ' SelectedIndexChanged handler turns them on.
            Button1.Enabled = False
            Button2.Enabled = False
            ' This only disables; a non-empty list leaves these items as they already are.
            If ListView1.Items.Count = 0 Then
                ' Only ListView1's item count is checked here, matching tab 0, which the handler
                ' treats as the first tab.
                MenuItem8.Enabled = False
                MenuItem9.Enabled = False
                ToolStripButton1.Enabled = False
                ToolStripButton6.Enabled = False
            End If
            ' The commands that depend on the selection start off, and the SelectedIndexChanged
            ' handlers turn them on when an item is chosen.
            MenuItem13.Enabled = False
            MenuItem14.Enabled = False
            ToolStripButton4.Enabled = False
            ToolStripButton5.Enabled = False
            ToolStripButton9.Enabled = False
            ToolStripButton10.Enabled = False
            ToolStripButton11.Enabled = False
            ' ToolStripComboBox3 must hold at least eight items. With fewer, this throws and ends
            ' in the Catch after the lists are already filled.
            ToolStripComboBox1.SelectedIndex = 0
            ' ToolStripComboBox1's text is what refresh passes to ListViewItemComparer, so index 0
            ' is the sort choice used until the user changes it.
            ToolStripComboBox3.SelectedIndex = 7
        Catch ex As Exception
            ' Close is called even if the connection is already closed. OleDbConnection.Close can
            ' be called more than once without error.
            oleCn.Close()
            ' The log path resolves against the current working directory. When the file is absent
            ' it is created first; each error then appends a timestamped "[メイン画面]" line followed
            ' by the message.
            If File.Exists(IO.Path.GetFullPath("./logu.txt")) Then
                ' TextFile is a shared writer and is closed after each pair of lines, so the log
                ' file is not held open between errors.
                TextFile = File.AppendText(IO.Path.GetFullPath("./logu.txt"))
                TextFile.WriteLine(Date.Now.ToString & "[メイン画面]")
                TextFile.WriteLine(ex.Message)
                TextFile.Close()
            Else
                ' A new file is created and closed first, then opened for append, so both branches
                ' write through the same AppendText path.
                TextFile = File.CreateText(IO.Path.GetFullPath("./logu.txt"))
                TextFile.Close()
                TextFile = File.AppendText(IO.Path.GetFullPath("./logu.txt"))
                TextFile.WriteLine(Date.Now.ToString & "[メイン画面]")
                TextFile.WriteLine(ex.Message)
                TextFile.Close()
            End If
            ' The message box appears after the log is written, so the log line exists even if the
            ' user leaves the box open.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "メッセージ")
        End Try
        Cursor.Current = Cursors.Arrow
    End Sub
    ''' <summary>
    ''' Uses prompt setting 1, the same setting ToolStripButton1_Click reads, so both commands open
    ''' Form6 under the same condition.
    ''' </summary>
    Private Sub MenuItem8_Click(sender As Object, e As EventArgs) Handles MenuItem8.Click
        ' The second-password dialog appears only when this setting is neither empty nor "非表示" and
        ' a second password is stored. A result of 2 cancels the action.
        If strOpenPassIn1Visible = VB.Constants.vbNullString Or strOpenPassIn1Visible = "非表示" Then
        Else
            ' With no second password stored, the prompt is skipped even when the setting asks for
            ' it.
            If strOpenPassword2 = VB.Constants.vbNullString Then
            Else
                ' A new prompt instance is made on each click, and its result is taken from the
                ' shared intOpen2Check once it closes.
                Dim frmPassOpen2 As New frmPassOpen2
                frmPassOpen2.ShowDialog()
                If intOpen2Check = 2 Then
                    Exit Sub
                End If
            End If
        End If
        ' Form6 opens the same way whichever tab is active.
        Dim frm As New Form6
        ' Form is assigned before the dialog opens, so Form6 finds this window in it while it
        ' runs.
        Form = Me
        frm.ShowDialog()
    End Sub
    ''' <summary>
    ''' Adds through prompt setting 3 and the same tab-to-form mapping as ToolStripButton3_Click, so
    ''' menu and toolbar behave alike.
    ''' </summary>
    Private Sub MenuItem12_Click(sender As Object, e As EventArgs) Handles MenuItem12.Click
        ' Same gate as the other menu actions, driven by the third visibility setting. A result of
        ' 2 cancels adding.
        If strOpenPassIn3Visible = VB.Constants.vbNullString Or strOpenPassIn3Visible = "非表示" Then
        Else
            If strOpenPassword2 = VB.Constants.vbNullString Then
            Else
                Dim frmPassOpen2 As New frmPassOpen2
                frmPassOpen2.ShowDialog()
                If intOpen2Check = 2 Then
                    Exit Sub
                End If
            End If
        End If
        ' Each tab opens its own add form. When the selected index is outside 0 to 2, nothing
        ' opens.
        If TabControl1.SelectedIndex = 0 Then
            Dim frm As New Form2
            Form = Me
            frm.ShowDialog()
        ElseIf TabControl1.SelectedIndex = 1 Then
            Dim frm As New frmTouroku2
            Form = Me
            frm.ShowDialog()
        ElseIf TabControl1.SelectedIndex = 2 Then
            Dim frm As New frmTouroku3
            Form = Me
            frm.ShowDialog()
        End If
    End Sub
    ''' <summary>
    ''' This command passes through no password gate and opens frmHerupu whatever the settings hold.
    ''' </summary>
    Private Sub MenuItem20_Click(sender As Object, e As EventArgs) Handles MenuItem20.Click
        Dim frm As New frmHerupu
        Form = Me
        frm.ShowDialog()
    End Sub
    ''' <summary>
    ''' Reloads only the active tab's list from its own table. It clears the list and its notes box,
    ''' recounts into intCount, writes that tab's label and switches the selection commands off.
    ''' Errors are logged and shown the same way as in Form1_Load.
    ''' </summary>
    Private Sub MenuItem5_Click(sender As Object, e As EventArgs) Handles MenuItem5.Click
        Cursor.Current = Cursors.WaitCursor
        Try
            If TabControl1.SelectedIndex = 0 Then
                ' The sorter gets list column 12 and the current text of ToolStripComboBox1, and
                ' is set before the list is cleared and refilled.
                ListView1.ListViewItemSorter = New ListViewItemComparer(12, ToolStripComboBox1.Text)
                ListView1.Items.Clear()
            ElseIf TabControl1.SelectedIndex = 1 Then
                ListView2.ListViewItemSorter = New ListViewItemComparer(12, ToolStripComboBox1.Text)
                ListView2.Items.Clear()
            ElseIf TabControl1.SelectedIndex = 2 Then
                ListView3.ListViewItemSorter = New ListViewItemComparer(12, ToolStripComboBox1.Text)
                ListView3.Items.Clear()
            End If
            ' The connection is opened for this refresh only and closed again once the rows are
            ' read.
            oleCn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & AccessPath & ";Persist Security Info=False;Jet OLEDB:Database Password=YOUR_DB_PASSWORD"
            oleCn.Open()
            If TabControl1.SelectedIndex = 0 Then
                oleCmd = New OleDb.OleDbCommand("SELECT * FROM PPP ORDER BY HOSUTO12", oleCn)
            ElseIf TabControl1.SelectedIndex = 1 Then
                oleCmd = New OleDb.OleDbCommand("SELECT * FROM PPP2 ORDER BY HOSUTO12", oleCn)
            ElseIf TabControl1.SelectedIndex = 2 Then
                oleCmd = New OleDb.OleDbCommand("SELECT * FROM PPP3 ORDER BY HOSUTO12", oleCn)
            End If
            oleReader = oleCmd.ExecuteReader
            ' Refresh always counts into intCount, whichever tab is active, and writes the result
            ' to that tab's label.
            intCount = 0
            While oleReader.Read
                ' As in Form1_Load, a row with a null column 1 is counted but not shown.
                If oleReader.IsDBNull(1) Then
                    intCount = intCount + 1
                Else
                    Dim lvwItem As ListViewItem
                    lvwItem = New ListViewItem()
                    ' Sub-item order matches Form1_Load, so SubItems(3), (6) and (10) still mean
                    ' the same to the selection handlers after a refresh.
                    lvwItem.Text = oleReader.GetInt32(0).ToString

                    If oleReader.IsDBNull(7) Then
                        lvwItem.SubItems.Add("")
                    Else
                        lvwItem.SubItems.Add(oleReader.GetString(7))
                    End If
                    lvwItem.SubItems.Add(oleReader.GetString(1))
                    If oleReader.IsDBNull(2) Then
                        lvwItem.SubItems.Add("")
                    Else
                        lvwItem.SubItems.Add(oleReader.GetString(2))
                    End If
                    If oleReader.IsDBNull(3) Then
                        lvwItem.SubItems.Add("")
                    Else
                        lvwItem.SubItems.Add(oleReader.GetString(3))
                    End If
                    lvwItem.SubItems.Add(oleReader.GetString(5))
                    If oleReader.IsDBNull(6) Then
                        lvwItem.SubItems.Add("")
                    Else
                        lvwItem.SubItems.Add(oleReader.GetString(6))
                    End If
                    If oleReader.IsDBNull(8) Then
                        lvwItem.SubItems.Add("")
                    Else
                        lvwItem.SubItems.Add(oleReader.GetString(8))
                    End If
                    If oleReader.IsDBNull(9) Then
                        lvwItem.SubItems.Add("")
                    Else
                        lvwItem.SubItems.Add(oleReader.GetString(9))
                    End If
                    If oleReader.IsDBNull(10) Then
                        lvwItem.SubItems.Add("")
                    Else
                        lvwItem.SubItems.Add(oleReader.GetString(10))
                    End If
                    If oleReader.IsDBNull(4) Then
                        lvwItem.SubItems.Add("")
                    Else
                        lvwItem.SubItems.Add(oleReader.GetString(4))
                    End If
                    If oleReader.IsDBNull(11) Then
                        lvwItem.SubItems.Add("")
                    Else
                        lvwItem.SubItems.Add(oleReader.GetString(11))
                    End If
                    lvwItem.SubItems.Add(oleReader.GetString(12))
                    lvwItem.ToolTipText = oleReader.GetString(1)
                    ' The tab index is tested again for each row to choose the list that receives
                    ' the item.
                    If TabControl1.SelectedIndex = 0 Then
                        ListView1.Items.Add(lvwItem)
                    ElseIf TabControl1.SelectedIndex = 1 Then
                        ListView2.Items.Add(lvwItem)
                    ElseIf TabControl1.SelectedIndex = 2 Then
                        ListView3.Items.Add(lvwItem)
                    End If
                    intCount = intCount + 1
                End If
            End While
            ' The notes box is cleared because the old items, and with them any selection, are
            ' gone.
            If TabControl1.SelectedIndex = 0 Then
                RichTextBox1.Text = VB.Constants.vbNullString
            ElseIf TabControl1.SelectedIndex = 1 Then
                RichTextBox2.Text = VB.Constants.vbNullString
            ElseIf TabControl1.SelectedIndex = 2 Then
                RichTextBox3.Text = VB.Constants.vbNullString
            End If
            oleCn.Close()
            ' Only the active tab's label and button are updated. The other tabs keep their
            ' earlier counts.
            If TabControl1.SelectedIndex = 0 Then
                Label2.Text = CStr(intCount)
                ' Tab 2 has no URL button, so only tabs 0 and 1 switch one off here.
                Button1.Enabled = False
                ' As in Form1_Load, an empty list only disables these four commands, and a
                ' non-empty one leaves them as they were.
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
            ' These commands stay off until a SelectedIndexChanged handler runs for a new
            ' selection.
            MenuItem13.Enabled = False
            MenuItem14.Enabled = False
            ToolStripButton4.Enabled = False
            ToolStripButton5.Enabled = False
            ToolStripButton9.Enabled = False
            ToolStripButton10.Enabled = False
            ToolStripButton11.Enabled = False
            コピーToolStripMenuItem.Enabled = False
            ' On tab 0 RichTextBox1 was just cleared, so Select All goes off there.
            If RichTextBox1.TextLength = 0 Then
                すべて選択AToolStripMenuItem.Enabled = False
            Else
                すべて選択AToolStripMenuItem.Enabled = True
            End If
        Catch ex As Exception
            ' The error path matches Form1_Load: close the connection, append to logu.txt, then
            ' show the message.
            oleCn.Close()
            If File.Exists(IO.Path.GetFullPath("./logu.txt")) Then
                TextFile = File.AppendText(IO.Path.GetFullPath("./logu.txt"))
                TextFile.WriteLine(Date.Now.ToString & "[メイン画面]")
                TextFile.WriteLine(ex.Message)
                TextFile.Close()
            Else
                TextFile = File.CreateText(IO.Path.GetFullPath("./logu.txt"))
                TextFile.Close()
                TextFile = File.AppendText(IO.Path.GetFullPath("./logu.txt"))
                TextFile.WriteLine(Date.Now.ToString & "[メイン画面]")
                TextFile.WriteLine(ex.Message)
                TextFile.Close()
            End If
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "メッセージ")
        End Try
        Cursor.Current = Cursors.Arrow
    End Sub
    ''' <summary>
    ''' Edits through prompt setting 4, shared with ToolStripButton4_Click, and is enabled by the
    ''' selection handlers only while at least one item is selected.
    ''' </summary>
    Private Sub MenuItem13_Click(sender As Object, e As EventArgs) Handles MenuItem13.Click
        ' Same gate, driven by the fourth visibility setting. A result of 2 cancels editing.
        If strOpenPassIn4Visible = VB.Constants.vbNullString Or strOpenPassIn4Visible = "非表示" Then
        Else
            If strOpenPassword2 = VB.Constants.vbNullString Then
            Else
                Dim frmPassOpen2 As New frmPassOpen2
                frmPassOpen2.ShowDialog()
                If intOpen2Check = 2 Then
                    Exit Sub
                End If
            End If
        End If
        ' Each tab opens its own edit form. When the selected index is outside 0 to 2, nothing
        ' opens.
        If TabControl1.SelectedIndex = 0 Then
            Dim frm As New Form4
            Form = Me
            frm.ShowDialog()
        ElseIf TabControl1.SelectedIndex = 1 Then
            Dim frm As New frmUpdate2
            Form = Me
            frm.ShowDialog()
        ElseIf TabControl1.SelectedIndex = 2 Then
            Dim frm As New frmUpdate3
            Form = Me
            frm.ShowDialog()
        End If
    End Sub
End Class
