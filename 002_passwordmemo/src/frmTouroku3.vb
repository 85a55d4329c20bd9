' Provides an entry dialog that inserts a record into the PPP3 table of a Jet (Access) database
' and keeps the list on the form referenced as Form up to date. On load it fills ComboBox1 with
' categories from KKK3 and copies opacity, password masking and word-wrap settings from Form.
' Button1 looks up the chosen category's ID, inserts the row and appends a provisional item to
' Form.ListView3. When the dialog closes, ListView3 is rebuilt from PPP3. Every database step
' reuses the shared oleCn, oleCmd and oleReader, opening and closing the connection inside one
' handler, and any exception is appended to logu.txt and shown in a message box.
Imports System.Data.OleDb
Imports System.IO
Imports System.Text.RegularExpressions

Public Class frmTouroku3

    ''' <summary>
    ''' Rebuilds Form.ListView3 from PPP3 after the dialog closes, so rows inserted by Button1 get
    ''' their stored IDs and full column set in place of the provisional items.
    ''' </summary>
    Private Sub frmTouroku3_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed

        Cursor.Current = Cursors.WaitCursor

        Try

            ' The comparer is attached before the items are cleared and re-added, so each Add is
            ' placed by the sort order chosen in ToolStripComboBox1 ("昇順" means ascending,
            ' anything else descending).
            Form.ListView3.ListViewItemSorter = New ListViewItemComparer(12, Form.ToolStripComboBox1.Text)
            Form.ListView3.Items.Clear()

            ' The connection string is assigned each time because oleCn is shared and closed at
            ' the end of every handler here.
            oleCn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & AccessPath & ";Persist Security Info=False;Jet OLEDB:Database Password=<DB_PASSWORD>"
            oleCn.Open()

            oleCmd = New OleDbCommand("SELECT * FROM PPP3 ORDER BY HOSUTO12", oleCn)
            oleReader = oleCmd.ExecuteReader()

            ' intCount is incremented for every row read, including rows skipped for a NULL in
            ' column 1, so Label9 reports the table's row count rather than the number of list
            ' items.
            intCount = 0

            While oleReader.Read()

                ' A row whose column 1 is NULL is counted but not shown, because column 1 supplies
                ' both a subitem and the tooltip.
                If (oleReader.IsDBNull(1)) Then
                    intCount += 1
                Else
                    Dim Hogeb As New ListViewItem()

                    ' The item text is the integer key in column 0, which the comparer parses back
                    ' with Int32.Parse when sorting on column 0.
                    Hogeb.Text = oleReader.GetInt32(0).ToString

                    ' Subitems follow the reader's column order 7, 1, 2, 3, 5, 6, 8, 9, 10, 4, 11,
                    ' 12, so list column N does not match reader index N; each nullable column is
                    ' added as an empty string to keep later subitems in their positions.
                    If (oleReader.IsDBNull(7)) Then
                        Hogeb.SubItems.Add("")
                    Else
                        Hogeb.SubItems.Add(oleReader.GetString(7))
                    End If

                    Hogeb.SubItems.Add(oleReader.GetString(1))

                    If (oleReader.IsDBNull(2)) Then
                        Hogeb.SubItems.Add("")
                    Else
                        Hogeb.SubItems.Add(oleReader.GetString(2))
                    End If

                    If (oleReader.IsDBNull(3)) Then
                        Hogeb.SubItems.Add("")
                    Else
                        Hogeb.SubItems.Add(oleReader.GetString(3))
                    End If

                    ' Columns 1, 5 and 12 are read without a NULL check; a NULL in any of them
                    ' raises an exception and the Catch block ends the rebuild with the rows added
                    ' so far.
                    Hogeb.SubItems.Add(oleReader.GetString(5))

                    If (oleReader.IsDBNull(6)) Then
                        Hogeb.SubItems.Add("")
                    Else
                        Hogeb.SubItems.Add(oleReader.GetString(6))
                    End If

                    If (oleReader.IsDBNull(8)) Then
                        Hogeb.SubItems.Add("")
                    Else
                        Hogeb.SubItems.Add(oleReader.GetString(8))
                    End If

                    If (oleReader.IsDBNull(9)) Then
                        Hogeb.SubItems.Add("")
                    Else
                        Hogeb.SubItems.Add(oleReader.GetString(9))
                    End If

                    If (oleReader.IsDBNull(10)) Then
                        Hogeb.SubItems.Add("")
                    Else
                        Hogeb.SubItems.Add(oleReader.GetString(10))
                    End If

                    If (oleReader.IsDBNull(4)) Then
                        Hogeb.SubItems.Add("")
                    Else
                        Hogeb.SubItems.Add(oleReader.GetString(4))
                    End If

                    If (oleReader.IsDBNull(11)) Then
                        Hogeb.SubItems.Add("")
                    Else
                        Hogeb.SubItems.Add(oleReader.GetString(11))
                    End If

                    Hogeb.SubItems.Add(oleReader.GetString(12))

                    Hogeb.ToolTipText = oleReader.GetString(1)
                    Form.ListView3.Items.Add(Hogeb)
                    intCount += 1
                End If

            End While

            ' Clears the detail text on Form, since no list item is selected after the rebuild.
            Form.RichTextBox3.Text = Nothing

            oleCn.Close()

            Form.Label9.Text = intCount

            ' With the selection cleared, the commands Form offers for a selected entry are
            ' disabled until the user picks a row again.
            Form.MenuItem13.Enabled = False
            Form.MenuItem14.Enabled = False
            Form.ToolStripButton4.Enabled = False
            Form.ToolStripButton5.Enabled = False
            Form.ToolStripButton9.Enabled = False
            Form.ToolStripButton10.Enabled = False
            Form.ToolStripButton11.Enabled = False

            Form.コピーToolStripMenuItem.Enabled = False
            Form.すべて選択AToolStripMenuItem.Enabled = False

        Catch ex As Exception

            ' Closing here releases the shared connection even when the failure happened partway
            ' through the read, so the next handler can open it again.
            oleCn.Close()

            ' Each failure appends two lines to logu.txt in the current working directory: a
            ' timestamp tagged with this screen's name, then the exception message.
            If (File.Exists(Path.GetFullPath("./logu.txt"))) Then
                TextFile = File.AppendText(Path.GetFullPath("./logu.txt"))
                TextFile.WriteLine(DateTime.Now.ToString & "[登録画面3]")
                TextFile.WriteLine(ex.Message)
                TextFile.Close()
            Else
                TextFile = File.CreateText(Path.GetFullPath("./logu.txt"))
                TextFile.Close()
                TextFile = File.AppendText(Path.GetFullPath("./logu.txt"))
                TextFile.WriteLine(DateTime.Now.ToString & "[登録画面3]")
                TextFile.WriteLine(ex.Message)
                TextFile.Close()
            End If
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "メッセージ")
        End Try

        Cursor.Current = Cursors.Arrow

        Me.Close()

    End Sub

    ''' <summary>
    ''' Applies display settings taken from Form, then fills the category list; the paste command
    ''' starts enabled only if the clipboard holds text.
    ''' </summary>
    Private Sub frmTouroku3_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Cursor.Current = Cursors.WaitCursor

        Try

            ' The combo box text is a percentage converted implicitly to a number, so "80" gives
            ' an opacity of 0.8; text that is not numeric throws and is logged by the Catch block.
            Me.Opacity = Form.ToolStripComboBox3.Text / 100

            ' When the shared flag strOpenTouroku is "ON", the password box shows asterisks
            ' instead of the typed characters.
            If strOpenTouroku = "ON" Then
                TextBox3.PasswordChar = "*"
            End If

            ' Word wrap mirrors Form.ToolStripMenuItem3, the same menu item that
            ' ToolStripMenuItem1_Click updates, so both forms stay in step.
            If Form.ToolStripMenuItem3.Checked = False Then
                ToolStripMenuItem1.Checked = False
                RichTextBox1.WordWrap = False
            Else
                ToolStripMenuItem1.Checked = True
                RichTextBox1.WordWrap = True
            End If


            oleCn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & AccessPath & ";Persist Security Info=False;Jet OLEDB:Database Password=<DB_PASSWORD>"
            oleCn.Open()


            oleCmd = New OleDbCommand("SELECT * FROM KKK3", oleCn)
            oleReader = oleCmd.ExecuteReader()

            ' The leading empty entry lets the user register without a category; Button1 then
            ' finds no KKK3 row and stores the category ID 9999.
            ComboBox1.Items.Add("")
            While oleReader.Read()

                ' NULL category names are skipped, so the combo box holds only the empty entry
                ' plus the non-NULL names, in the order the reader returns them.
                If (oleReader.IsDBNull(0)) Then

                Else
                    ComboBox1.Items.Add(oleReader.GetString(0))
                End If
            End While

            oleCn.Close()

            If Clipboard.ContainsText() Then
                貼り付けPToolStripMenuItem.Enabled = True
            Else
                貼り付けPToolStripMenuItem.Enabled = False
            End If

        Catch ex As Exception

            oleCn.Close()

            If (File.Exists(Path.GetFullPath("./logu.txt"))) Then
                TextFile = File.AppendText(Path.GetFullPath("./logu.txt"))
                TextFile.WriteLine(DateTime.Now.ToString & "[登録画面3]")
                TextFile.WriteLine(ex.Message)
                TextFile.Close()
            Else
                TextFile = File.CreateText(Path.GetFullPath("./logu.txt"))
                TextFile.Close()
                TextFile = File.AppendText(Path.GetFullPath("./logu.txt"))
                TextFile.WriteLine(DateTime.Now.ToString & "[登録画面3]")
                TextFile.WriteLine(ex.Message)
                TextFile.Close()
            End If

            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "メッセージ")

        End Try

        Cursor.Current = Cursors.Arrow
    End Sub

    ''' <summary>
    ''' Closing the dialog raises FormClosed, which reloads Form.ListView3.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        Me.Close()

    End Sub

    ''' <summary>
    ''' On leaving TextBox2, the whole entry is cleared if it contains any character outside the
    ''' allowed set, rather than removing only the offending characters.
    ''' </summary>
    Private Sub TextBox2_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox2.Validating

        ' The negated class accepts the ASCII range from "0" to "z", a comma, "^" and the range
        ' from "$" to "/"; one other character anywhere, such as a space or a kana, makes the
        ' match succeed and clears the box. An empty box passes.
        If Regex.IsMatch(TextBox2.Text, "[^0-z,^$-/]+") = True Then
            TextBox2.Text = ""
            MsgBox("ローマ字・数字・一部の記号以外の文字は入力できません。", MsgBoxStyle.Exclamation, "メッセージ")
        End If

    End Sub

    ''' <summary>
    ''' Enter moves focus to the next control in tab order instead of being typed into the box.
    ''' </summary>
    Private Sub TextBox2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox2.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Me.SelectNextControl(sender, True, True, True, True)
            'エンターキーを押しても、ビープ音が鳴らないようにする
            e.Handled = True
        End If
    End Sub

    Private Sub TextBox3_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox3.Validating

        ' Only characters in the ASCII range "0" to "z" are allowed, so "abc123" passes while "ab
        ' c" is cleared because of the space.
        If Regex.IsMatch(TextBox3.Text, "[^0-z]+") = True Then
            TextBox3.Text = ""
            MsgBox("ローマ字・数字以外の文字は入力できません。", MsgBoxStyle.Exclamation, "メッセージ")
        End If

    End Sub

    Private Sub TextBox3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox3.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Me.SelectNextControl(sender, True, True, True, True)
            'エンターキーを押しても、ビープ音が鳴らないようにする
            e.Handled = True
        End If

    End Sub

    Private Sub TextBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1.KeyPress

        If e.KeyChar = ControlChars.Cr Then
            Me.SelectNextControl(sender, True, True, True, True)
            'エンターキーを押しても、ビープ音が鳴らないようにする
            e.Handled = True
        End If

    End Sub

    Private Sub TextBox4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)

        If e.KeyChar = ControlChars.Cr Then
            Me.SelectNextControl(sender, True, True, True, True)
            'エンターキーを押しても、ビープ音が鳴らないようにする
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Registers a new PPP3 row from the dialog's fields, then echoes it into Form.ListView3 and
    ''' clears the inputs for the next entry.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Cursor.Current = Cursors.WaitCursor

        Try

            Dim dtiNow As Date

            ' Comparing a string with Nothing in Visual Basic treats Nothing as an empty string,
            ' so a name or password made only of spaces is rejected here.
            If TextBox1.Text.Trim() = Nothing Or TextBox3.Text.Trim() = Nothing Then
                MsgBox("名称・パスワードのいずれかが未入力です。", MsgBoxStyle.Exclamation, "メッセージ")
                Cursor.Current = Cursors.Arrow
                Exit Sub
            End If

            ' One timestamp is captured so that the stored value and the list item show the same
            ' time.
            dtiNow = Now()

            oleCn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & AccessPath & ";Persist Security Info=False;Jet OLEDB:Database Password=<DB_PASSWORD>"

            oleCn.Open()

            ' The category name is passed as a parameter, so quotes in the combo box text are not
            ' treated as SQL.
            oleCmd = New OleDbCommand("SELECT * FROM KKK3 WHERE KATEGORI=?", oleCn)
            oleCmd.Parameters.AddWithValue("KATEGORI", ComboBox1.Text)
            oleReader = oleCmd.ExecuteReader()

            ' 9999 is the ID stored when no KKK3 row matches, for example when the empty category
            ' is chosen.
            Dim intKateID As Integer = 9999

            ' If several rows share the name, the last one read wins; column 1 holds text and is
            ' converted implicitly to Integer, so non-numeric text throws.
            While oleReader.Read()
                intKateID = oleReader.GetString(1)
            End While

            ' OleDb binds "?" placeholders by position and ignores parameter names, so the
            ' AddWithValue calls below must keep exactly this order: HOSUTO to HOSUTO5, HOSUTO7,
            ' HOSUTO11, HOSUTO12. HOSUTO6 and HOSUTO8 to HOSUTO10 are written as empty strings.
            oleCmd = New OleDbCommand("INSERT INTO PPP3(HOSUTO,HOSUTO2,HOSUTO3,HOSUTO4,HOSUTO5,HOSUTO6,HOSUTO7,HOSUTO8,HOSUTO9,HOSUTO10,HOSUTO11,HOSUTO12) VALUES(?,?,?,?,?,'',?,'','','',?,?)", oleCn)
            oleCmd.Parameters.AddWithValue("HOSUTO", TextBox1.Text.Trim())
            oleCmd.Parameters.AddWithValue("HOSUTO2", TextBox2.Text.Trim())
            oleCmd.Parameters.AddWithValue("HOSUTO3", TextBox3.Text.Trim())
            oleCmd.Parameters.AddWithValue("HOSUTO4", RichTextBox1.Text.Trim())
            ' The date and the category ID are stored as text, so the date format follows the
            ' current culture's default DateTime string.
            oleCmd.Parameters.AddWithValue("HOSUTO5", CStr(dtiNow))
            oleCmd.Parameters.AddWithValue("HOSUTO7", ComboBox1.Text)
            oleCmd.Parameters.AddWithValue("HOSUTO11", TextBox4.Text.Trim())
            oleCmd.Parameters.AddWithValue("HOSUTO12", CStr(intKateID))
            oleCmd.ExecuteNonQuery()

            oleCn.Close()

            ' The provisional item has only seven columns and "〇" in place of an ID, because the
            ' new key is not read back; the full row appears when FormClosed reloads the list.
            Dim Hogee As New ListViewItem()

            Hogee.Text = "〇"
            Hogee.SubItems.Add(ComboBox1.Text)
            Hogee.SubItems.Add(TextBox1.Text.Trim())
            Hogee.SubItems.Add(TextBox2.Text.Trim())
            Hogee.SubItems.Add(TextBox3.Text.Trim())
            ' Subitem 5 holds the timestamp, the column the nested comparer sorts as a date.
            Hogee.SubItems.Add(dtiNow)
            Hogee.SubItems.Add("")

            Form.ListView3.Items.Add(Hogee)

            ' Label9's text is converted to an integer and incremented in place of recounting the
            ' table.
            Dim Zissu As Integer = Form.Label9.Text
            Form.Label9.Text = Zissu + 1

            MsgBox("登録が完了しました。", MsgBoxStyle.OkOnly, "メッセージ")

            ' Only the inputs are cleared; the dialog stays open for further entries.
            ComboBox1.Text = ""
            TextBox1.Text = ""
            TextBox2.Text = ""
            TextBox3.Text = ""
            TextBox4.Text = ""
            RichTextBox1.Text = Nothing

            ' Once a row exists, Form's commands are enabled, except ToolStripButton12, which is
            ' disabled.
            Form.MenuItem8.Enabled = True
            Form.MenuItem9.Enabled = True
            Form.ToolStripButton1.Enabled = True
            Form.ToolStripButton6.Enabled = True
            Form.ToolStripButton12.Enabled = False

        Catch ex As Exception

            oleCn.Close()

            If (File.Exists(Path.GetFullPath("./logu.txt"))) Then
                TextFile = File.AppendText(Path.GetFullPath("./logu.txt"))
                TextFile.WriteLine(DateTime.Now.ToString & "[登録画面3]")
                TextFile.WriteLine(ex.Message)
                TextFile.Close()
            Else
                TextFile = File.CreateText(Path.GetFullPath("./logu.txt"))
                TextFile.Close()
                TextFile = File.AppendText(Path.GetFullPath("./logu.txt"))
                TextFile.WriteLine(DateTime.Now.ToString & "[登録画面3]")
                TextFile.WriteLine(ex.Message)
                TextFile.Close()
            End If

            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "メッセージ")

        End Try

        Cursor.Current = Cursors.Arrow

    End Sub

    ''' <summary>
    ''' Before Form7 is shown modally, the shared values intCheck and FormT3 are set to 3 and to
    ''' this dialog.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click

        Dim frm As New Form7

        intCheck = 3
        FormT3 = Me
        frm.ShowDialog()

    End Sub

    Private Sub TextBox4_KeyPress1(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox4.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Me.SelectNextControl(sender, True, True, True, True)
            'エンターキーを押しても、ビープ音が鳴らないようにする
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Copies only the selected text of RichTextBox1; the copy item is enabled by MouseUp only when
    ''' a selection exists.
    ''' </summary>
    Private Sub コピーCToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles コピーCToolStripMenuItem.Click
        Clipboard.SetDataObject(RichTextBox1.SelectedText)
    End Sub

    ''' <summary>
    ''' A click removes the selection, so copy and delete are disabled; select-all is enabled when
    ''' there is text.
    ''' </summary>
    Private Sub RichTextBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RichTextBox1.Click

        コピーCToolStripMenuItem.Enabled = False
        削除DToolStripMenuItem.Enabled = False
        If RichTextBox1.TextLength <> 0 Then
            すべて選択AToolStripMenuItem.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Keeps the context menu in step with typing: select-all is enabled while there is text, and
    ''' all three commands are disabled once the box is empty.
    ''' </summary>
    Private Sub RichTextBox1_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RichTextBox1.KeyDown

        If RichTextBox1.TextLength <> 0 Then
            すべて選択AToolStripMenuItem.Enabled = True
        Else
            コピーCToolStripMenuItem.Enabled = False
            削除DToolStripMenuItem.Enabled = False
            すべて選択AToolStripMenuItem.Enabled = False
        End If

    End Sub

    Private Sub RichTextBox1_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RichTextBox1.KeyUp

        If RichTextBox1.TextLength <> 0 Then
            すべて選択AToolStripMenuItem.Enabled = True
        Else
            コピーCToolStripMenuItem.Enabled = False
            削除DToolStripMenuItem.Enabled = False
            すべて選択AToolStripMenuItem.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' After a mouse selection, copy and delete are enabled when text is selected, and paste
    ''' reflects whether the clipboard currently holds text.
    ''' </summary>
    Private Sub RichTextBox1_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RichTextBox1.MouseUp

        If RichTextBox1.SelectedText <> Nothing Then
            コピーCToolStripMenuItem.Enabled = True
            削除DToolStripMenuItem.Enabled = True
        End If

        If Clipboard.ContainsText() Then
            貼り付けPToolStripMenuItem.Enabled = True
        Else
            貼り付けPToolStripMenuItem.Enabled = False
        End If


    End Sub

    ''' <summary>
    ''' Once everything is selected, select-all is disabled until a click, key press or paste
    ''' enables it again.
    ''' </summary>
    Private Sub すべて選択AToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles すべて選択AToolStripMenuItem.Click

        RichTextBox1.SelectAll()
        すべて選択AToolStripMenuItem.Enabled = False

    End Sub

    Private Sub 貼り付けPToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 貼り付けPToolStripMenuItem.Click
        ' Replaces the current selection, or inserts at the caret when nothing is selected; the
        ' selection is then gone, so copy and delete are disabled.
        RichTextBox1.SelectedText = Clipboard.GetText
        コピーCToolStripMenuItem.Enabled = False
        削除DToolStripMenuItem.Enabled = False
        If RichTextBox1.TextLength <> 0 Then
            すべて選択AToolStripMenuItem.Enabled = True
        End If
    End Sub

    Private Sub 削除DToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 削除DToolStripMenuItem.Click
        ' The caret position is saved because assigning Text resets the selection; restoring it
        ' puts the caret where the deleted text began, e.g. deleting "cd" from "abcdef" leaves
        ' "abef" with the caret at 2.
        Dim sel As Integer = RichTextBox1.SelectionStart
        RichTextBox1.Text = RichTextBox1.Text.Remove(RichTextBox1.SelectionStart, RichTextBox1.SelectionLength)
        RichTextBox1.SelectionStart = sel
        コピーCToolStripMenuItem.Enabled = False
        削除DToolStripMenuItem.Enabled = False
        If RichTextBox1.TextLength = 0 Then
            すべて選択AToolStripMenuItem.Enabled = False
        End If
    End Sub


    ''' <summary>
    ''' Toggles word wrap for this dialog and for Form's three rich text boxes together, and updates
    ''' Form.ToolStripMenuItem3 so Load reads the new state next time.
    ''' </summary>
    Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click

        If Not ToolStripMenuItem1.Checked Then
            ToolStripMenuItem1.Checked = True
            RichTextBox1.WordWrap = True
            'メイン
            Form.ToolStripMenuItem3.Checked = True
            Form.RichTextBox1.WordWrap = True
            Form.RichTextBox2.WordWrap = True
            Form.RichTextBox3.WordWrap = True
        Else
            ToolStripMenuItem1.Checked = False
            RichTextBox1.WordWrap = False
            'メイン
            Form.ToolStripMenuItem3.Checked = False
            Form.RichTextBox1.WordWrap = False
            Form.RichTextBox2.WordWrap = False
            Form.RichTextBox3.WordWrap = False
        End If

    End Sub

    ''' <summary>
    ''' Sorts ListView items on one column: column 5 as dates, columns 1 to 4 and 6 as strings,
    ''' column 0 as integers; any other index, such as 12, leaves result at 0 so every pair compares
    ''' as equal.
    ''' </summary>
    Public Class ListViewItemComparer
        Implements IComparer
        Private _column As Integer
        Private _order As SortOrder

        ''' <summary>
        ''' "昇順" selects ascending order; every other string, including an empty one, selects
        ''' descending.
        ''' </summary>
        Public Sub New(ByVal col As Integer, ByVal strChecked As String)
            _column = col
            If strChecked = "昇順" Then
                _order = SortOrder.Ascending
            Else
                _order = SortOrder.Descending
            End If
        End Sub

        ''' <summary>
        ''' Column 5 text must be parseable by DateTime.Parse and column 0 text by Int32.Parse,
        ''' otherwise the call throws during sorting.
        ''' </summary>
        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare
            Dim result As Integer = 0
            Dim itemX As ListViewItem = CType(x, ListViewItem)
            Dim itemY As ListViewItem = CType(y, ListViewItem)

            If _column = 5 Then
                '日付
                result = DateTime.Compare(DateTime.Parse(itemX.SubItems.Item(_column).Text), DateTime.Parse((itemY.SubItems.Item(_column).Text)))
            ElseIf _column = 1 Or _column = 2 Or _column = 3 Or _column = 4 Or _column = 6 Then
                'ローマ字
                result = [String].Compare(itemX.SubItems.Item(_column).Text, itemY.SubItems.Item(_column).Text)
            ElseIf _column = 0 Then
                '数字
                result = Int32.Parse(itemX.SubItems.Item(_column).Text) - Int32.Parse(itemY.SubItems.Item(_column).Text)
            End If

            ' Descending order is produced by negating the ascending result, so a result of 3
            ' becomes -3 and the pair is swapped.
            If _order = SortOrder.Descending Then
                result = 0 - result
            ElseIf _order = SortOrder.None Then
                result = 0
            End If
            Return result

        End Function
    End Class

End Class
