' Edits the records picked in the main form's list, which are rows of the Access table PPP2, and
' saves the changes with an OleDb UPDATE. On load the form takes its opacity and word-wrap from
' the main form, fills the category list from table KKK2, and offers the IDs of the selected list
' items for editing. Picking an ID copies that item's sub-items into the edit fields and records
' its position in intIndex; the change button writes the fields back to the database and to that
' list item. On close the main form's ListView2 is rebuilt from PPP2, and its count label and
' selection-dependent commands are reset. Every handler shares the connection, command, reader and
' log writer fields of the same names, and any exception is appended to logu.txt and shown in a
' message box.
Imports System.IO
Imports System.Data.OleDb

Public Class frmUpdate2
    ''' <summary>
    ''' Sorts ListView items on one column, choosing the comparison by column number: 0 as integers,
    ''' 5 as dates, 1 to 4 and 6 as strings. Any other column falls through every branch and
    ''' compares as 0.
    ''' </summary>
    Public Class ListViewItemComparer
        Implements IComparer
        Private _column As Integer
        Private _order As SortOrder
        ''' <summary>
        ''' Only the exact text "昇順" gives ascending order; any other text, including an empty combo
        ''' box, gives descending.
        ''' </summary>
        Public Sub New(ByVal col As Integer, ByVal strChecked As String)
            _column = col
            If strChecked = "昇順" Then
                _order = SortOrder.Ascending

            Else
                _order = SortOrder.Descending
            End If

        End Sub
        Public Function Compare(ByVal x As Object, ByVal y As Object) _
            As Integer Implements IComparer.Compare

            Dim returnVal As Integer = 0
            Dim itemX As ListViewItem = DirectCast(x, ListViewItem)
            Dim itemY As ListViewItem = DirectCast(y, ListViewItem)

            ' DateTime.Parse uses the current culture, so dates written by CStr(Now) in the change
            ' button parse back on the same machine; text that is not a date throws.
            If _column = 5 Then
                '日付比較　日付型の列の場合
                returnVal = DateTime.Compare(DateTime.Parse(itemX.SubItems(_column).Text), _
                    DateTime.Parse(itemY.SubItems(_column).Text))
            ElseIf _column = 1 Or _column = 2 Or _column = 3 Or _
                _column = 4 Or _column = 6 Then
                '文字列比較　文字列型の列の場合
                returnVal = String.Compare(itemX.SubItems(_column).Text, _
                    itemY.SubItems(_column).Text)
            ElseIf _column = 0 Then
                'Integerにキャストして比較　数値型の場合
                returnVal = Int32.Parse(itemX.SubItems(_column).Text) _
                    - Int32.Parse(itemY.SubItems(_column).Text)
            End If

            ' Negating flips the result for descending order, so -7 becomes 7 and 10 sorts first;
            ' a 0 result stays 0.
            If _order = SortOrder.Descending Then
                returnVal = -returnVal
            ElseIf _order = SortOrder.None Then
                returnVal = 0
            End If

            Return returnVal
        End Function

    End Class

    '#################################
    'フォームクローズ発生時
    '#################################
    Private Sub frmUpdate2_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        'クライアント件数格納

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Try
            ' Column 12 is outside every branch of the comparer, so the sorter treats all rows as
            ' equal on it.
            Form.ListView2.ListViewItemSorter = New frmUpdate2.ListViewItemComparer(12, _
                    Form.ToolStripComboBox1.Text)
            Form.ListView2.Items.Clear()

            ' The same connection string is rebuilt each time because the connection is shared and
            ' reopened by each handler.
            oleCn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + AccessPath + (";Persist Security Info=False;Jet OLEDB:Database Password=" + "DB_PASSWORD_PLACEHOLDER")
            oleCn.Open()
            oleCmd = New OleDbCommand("SELECT * FROM PPP2 ORDER BY HOSUTO12", oleCn)
            oleReader = oleCmd.ExecuteReader()
            Dim oListViewItem As ListViewItem

            ' intCount is incremented for skipped rows as well as added ones, so the label shows
            ' the number of rows read, not the number shown.
            intCount = 0
            While (oleReader.Read())

                ' Rows with a null in column 1 are left out of the list, since that column also
                ' feeds the item's tooltip and sub-item 2.
                If oleReader.IsDBNull(1) Then
                    intCount = intCount + 1
                Else

                    ' The item text is the integer ID, and the sub-items come from the reader
                    ' columns in this order: 7, 1, 2, 3, 5, 6, 8, 9, 10, 4, 11, 12. The edit
                    ' fields and the comparer index into this layout, with sub-item 5 holding the
                    ' date.
                    oListViewItem = New ListViewItem
                    'ListViewを使う
                    '最初の列にIDを入れる
                    oListViewItem.Text = oleReader.GetInt32(0).ToString()

                    If oleReader.IsDBNull(7) Then
                        oListViewItem.SubItems.Add("")
                    Else
                        oListViewItem.SubItems.Add(oleReader.GetString(7))
                    End If

                    oListViewItem.SubItems.Add(oleReader.GetString(1))
                    If oleReader.IsDBNull(2) Then
                        oListViewItem.SubItems.Add("")
                    Else
                        oListViewItem.SubItems.Add(oleReader.GetString(2))
                    End If
                    If oleReader.IsDBNull(3) Then
                        oListViewItem.SubItems.Add("")
                    Else
                        oListViewItem.SubItems.Add(oleReader.GetString(3))
                    End If
                    ' Columns 5 and 12 are read without a null check, so a null there raises an
                    ' exception that goes to the Catch block and stops the reload.
                    oListViewItem.SubItems.Add(oleReader.GetString(5))
                    If oleReader.IsDBNull(6) Then
                        oListViewItem.SubItems.Add("")
                    Else
                        oListViewItem.SubItems.Add(oleReader.GetString(6))
                    End If

                    If oleReader.IsDBNull(8) Then
                        oListViewItem.SubItems.Add("")
                    Else
                        oListViewItem.SubItems.Add(oleReader.GetString(8))
                    End If

                    If oleReader.IsDBNull(9) Then
                        oListViewItem.SubItems.Add("")
                    Else
                        oListViewItem.SubItems.Add(oleReader.GetString(9))
                    End If

                    If oleReader.IsDBNull(10) Then
                        oListViewItem.SubItems.Add("")
                    Else
                        oListViewItem.SubItems.Add(oleReader.GetString(10))
                    End If

                    If oleReader.IsDBNull(4) Then
                        oListViewItem.SubItems.Add("")
                    Else
                        oListViewItem.SubItems.Add(oleReader.GetString(4))
                    End If

                    If oleReader.IsDBNull(11) Then
                        oListViewItem.SubItems.Add("")
                    Else
                        oListViewItem.SubItems.Add(oleReader.GetString(11))
                    End If

                    oListViewItem.SubItems.Add(oleReader.GetString(12))

                    oListViewItem.ToolTipText = oleReader.GetString(1)
                    Form.ListView2.Items.Add(oListViewItem)
                    intCount = intCount + 1
                End If

            End While

            ' The list has just been cleared and has nothing selected, so the detail box and the
            ' commands below that act on a selection are disabled.
            Form.RichTextBox2.Text = Nothing

            oleCn.Close()

            '表参照処理
            Form.Label6.Text = CStr(intCount)

            Form.Button2.Enabled = False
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
            oleCn.Close()
            ' The log path resolves against the current working directory. A missing file is first
            ' created empty and then appended to, so both branches write the same two lines: a
            ' timestamp with the screen tag, then the exception message.
            If System.IO.File.Exists(System.IO.Path.GetFullPath("./logu.txt")) Then
                TextFile = IO.File.AppendText(System.IO.Path.GetFullPath("./logu.txt"))
                TextFile.WriteLine(DateTime.Now.ToString + "[変更画面2]")
                TextFile.WriteLine(ex.Message)
                TextFile.Close()
            Else
                TextFile = IO.File.CreateText(System.IO.Path.GetFullPath("./logu.txt"))
                TextFile.Close()
                TextFile = IO.File.AppendText(System.IO.Path.GetFullPath("./logu.txt"))
                TextFile.WriteLine(DateTime.Now.ToString + "[変更画面2]")
                TextFile.WriteLine(ex.Message)
                TextFile.Close()
            End If
            ' Because the exception is not rethrown, control continues to the cursor reset below.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "メッセージ")

        End Try
        System.Windows.Forms.Cursor.Current = Cursors.Arrow
    End Sub

    '#################################
    'ロード発生時
    '#################################
    Private Sub frmUpdate2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Try
            ' The combo box holds a percentage, so "80" gives an opacity of 0.8; text that is not
            ' numeric throws, and the rest of the load is skipped.
            Me.Opacity = CDbl(Form.ToolStripComboBox3.Text) / 100

            ' Word-wrap follows the main form's menu check, which ToolStripMenuItem1_Click keeps
            ' in step with this form's check.
            If Form.ToolStripMenuItem3.Checked = False Then
                Me.ToolStripMenuItem1.Checked = False
                Me.RichTextBox1.WordWrap = False
            Else
                Me.ToolStripMenuItem1.Checked = True
                Me.RichTextBox1.WordWrap = True
            End If


            Dim i As Integer

            oleCn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + AccessPath + (";Persist Security Info=False;Jet OLEDB:Database Password=" + "DB_PASSWORD_PLACEHOLDER")
            oleCn.Open()
            oleCmd = New OleDbCommand("SELECT * FROM KKK2", oleCn)
            oleReader = oleCmd.ExecuteReader()
            ' The leading empty entry lets a record be saved with no category; the change button
            ' then stores 9999 as its category number.
            Me.ComboBox2.Items.Add("")
            While (oleReader.Read())
                If oleReader.IsDBNull(0) Then

                Else
                    Me.ComboBox2.Items.Add(oleReader.GetString(0)) 'ComboBox2 "カテゴリー"
                End If
            End While
            oleCn.Close()

            ' ComboBox1 lists the IDs of the selected items in selection order, so its index lines
            ' up with SelectedItems, which intIndex relies on.
            For i = 1 To Form.ListView2.SelectedItems.Count
                Me.ComboBox1.Items.Add(Form.ListView2.SelectedItems(i - 1).Text)
            Next

            ' With no selected items this throws and the Catch block logs it. Setting the index
            ' raises SelectedIndexChanged, which runs ComboBox1_TextChanged and sets intIndex to 0
            ' before the fields below are filled again from the first selected item.
            Me.ComboBox1.SelectedIndex = 0

            Dim item As ListViewItem = New ListViewItem()

            item = Form.ListView2.SelectedItems(0)

            ' Sub-item numbers follow the layout built when the list is loaded: 1 is the category,
            ' 2 the name, 11 the TextBox4 value, 6 the URL and 10 the memo text.
            Me.ComboBox2.Text = item.SubItems(1).Text

            Me.TextBox1.Text = item.SubItems(2).Text

            Me.TextBox4.Text = item.SubItems(11).Text

            Me.TextBox5.Text = item.SubItems(6).Text

            Me.RichTextBox1.Text = item.SubItems(10).Text

            ' The context-menu entries start in a state that matches the clipboard and the memo's
            ' length.
            If Clipboard.ContainsText Then
                貼り付けPToolStripMenuItem.Enabled = True
            Else
                貼り付けPToolStripMenuItem.Enabled = False
            End If

            If Me.RichTextBox1.TextLength = 0 Then
                すべて選択AToolStripMenuItem.Enabled = False
            Else
                すべて選択AToolStripMenuItem.Enabled = True
            End If

        Catch ex As Exception
            oleCn.Close()
            If System.IO.File.Exists(System.IO.Path.GetFullPath("./logu.txt")) Then
                TextFile = IO.File.AppendText(System.IO.Path.GetFullPath("./logu.txt"))
                TextFile.WriteLine(DateTime.Now.ToString + "[変更画面2]")
                TextFile.WriteLine(ex.Message)
                TextFile.Close()
            Else
                TextFile = IO.File.CreateText(System.IO.Path.GetFullPath("./logu.txt"))
                TextFile.Close()
                TextFile = IO.File.AppendText(System.IO.Path.GetFullPath("./logu.txt"))
                TextFile.WriteLine(DateTime.Now.ToString + "[変更画面2]")
                TextFile.WriteLine(ex.Message)
                TextFile.Close()
            End If
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "メッセージ")
        End Try
        System.Windows.Forms.Cursor.Current = Cursors.Arrow
    End Sub
    '#################################
    '閉じるボタンClick発生時
    '#################################
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        'フォームを閉じる
        Me.Close()
    End Sub
    ''' <summary>
    ''' SelectNextControl moves forward among tab-stop controls, including nested ones, and wraps
    ''' back to the first control after the last.
    ''' </summary>
    Private Sub TextBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1.KeyPress
        If e.KeyChar = Chr(13) Then
            'Enterキーが入力された時
            '次のコントロールをアクティブにする
            Me.SelectNextControl(CType(sender, Control), True, True, True, True)
            '設定しないと、구音がする
            e.Handled = True
        End If
    End Sub
    '変更ボタンClick発生時
    '#################################
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Try

            Dim dt As DateTime = Nothing
            Dim intHosuto12 As Integer
            ' In Visual Basic a string compared with Nothing is treated as empty, so a name or URL
            ' that is empty or only spaces is refused.
            If Me.TextBox1.Text.Trim = Nothing Or Me.TextBox5.Text.Trim = Nothing Then
                '入力漏れ処理
                MsgBox("名称・URLのいずれかが未入力です。", MsgBoxStyle.Exclamation, "メッセージ")
                ' The cursor is reset here because Exit Sub skips the reset at the end of the
                ' method.
                System.Windows.Forms.Cursor.Current = Cursors.Arrow
                Exit Sub
            End If
            dt = Now

            oleCn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + (AccessPath + (";Persist Security Info=False;Jet OLEDB:Database Password=" + "DB_PASSWORD_PLACEHOLDER"))
            oleCn.Open()
            ' The category's number is looked up in KKK2 by the text in ComboBox2, which may also
            ' be typed freely.
            oleCmd = New OleDbCommand("SELECT * FROM KKK2 WHERE KATEGORI=?", oleCn)
            oleCmd.Parameters.AddWithValue("@KATEGORI", Me.ComboBox2.Text)

            oleReader = oleCmd.ExecuteReader()

            ' 9999 remains when no KKK2 row matches, for example with the blank category; if
            ' several rows match, the last one read wins. A column 1 value that is not numeric
            ' makes CInt throw.
            intHosuto12 = 9999

            While (oleReader.Read())

                intHosuto12 = CInt(oleReader.GetString(1))

            End While
            '表更新処理
            oleCmd = New OleDbCommand("UPDATE PPP2 SET HOSUTO=?,HOSUTO2='',HOSUTO3='',HOSUTO4=?,HOSUTO5=?,HOSUTO6=?,HOSUTO7=?,HOSUTO8='',HOSUTO9='',HOSUTO10='',HOSUTO11=?,HOSUTO12=? WHERE ID=?", oleCn)
            oleCmd.Parameters.AddWithValue("@HOSUTO", Me.TextBox1.Text.Trim)
            oleCmd.Parameters.AddWithValue("@HOSUTO4", Me.RichTextBox1.Text.Trim)
            ' The save time is stored as text in the current culture's format, which the date
            ' branch of the comparer parses back.
            oleCmd.Parameters.AddWithValue("@HOSUTO5", CStr(dt))
            oleCmd.Parameters.AddWithValue("@HOSUTO6", Me.TextBox5.Text.Trim)
            oleCmd.Parameters.AddWithValue("@HOSUTO7", Me.ComboBox2.Text)
            oleCmd.Parameters.AddWithValue("@HOSUTO11", Me.TextBox4.Text.Trim)
            oleCmd.Parameters.AddWithValue("@HOSUTO12", CStr(intHosuto12))
            ' The row is chosen by the ID text in ComboBox1; text that is not an integer throws
            ' before the update runs.
            oleCmd.Parameters.AddWithValue("@ID", CInt(Me.ComboBox1.Text))
            oleCmd.ExecuteNonQuery()

            oleCn.Close()


            Dim indItem As ListViewItem = New ListViewItem
            ' Only sub-items 1, 2, 11, 6 and 10 are updated in place. The date and category number
            ' in the list change only when the close handler reloads it from the database.
            indItem = Form.ListView2.SelectedItems(intIndex)

            indItem.SubItems(1).Text = Me.ComboBox2.Text
            indItem.SubItems(2).Text = Me.TextBox1.Text.Trim
            indItem.SubItems(11).Text = Me.TextBox4.Text.Trim
            indItem.SubItems(6).Text = Me.TextBox5.Text.Trim
            indItem.SubItems(10).Text = Me.RichTextBox1.Text.Trim

            MsgBox("変更が完了しました。", MsgBoxStyle.OkOnly, "メッセージ")

        Catch ex As Exception
            oleCn.Close()
            If System.IO.File.Exists(System.IO.Path.GetFullPath("./logu.txt")) Then
                TextFile = IO.File.AppendText(System.IO.Path.GetFullPath("./logu.txt"))
                TextFile.WriteLine(DateTime.Now.ToString + "[変更画面2]")
                TextFile.WriteLine(ex.Message)
                TextFile.Close()
            Else
                TextFile = IO.File.CreateText(System.IO.Path.GetFullPath("./logu.txt"))
                TextFile.Close()
                TextFile = IO.File.AppendText(System.IO.Path.GetFullPath("./logu.txt"))
                TextFile.WriteLine(DateTime.Now.ToString + "[変更画面2]")
                TextFile.WriteLine(ex.Message)
                TextFile.Close()
            End If

            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "メッセージ")

        End Try

        System.Windows.Forms.Cursor.Current = Cursors.Arrow
    End Sub

    Private Sub TextBox5_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox5.KeyPress
        If e.KeyChar = Chr(13) Then
            'Enterキーが入力された時
            '次のコントロールをアクティブにする
            Me.SelectNextControl(CType(sender, Control), True, True, True, True)
            '設定しないと、구音がする
            e.Handled = True
        End If

    End Sub

    Private Sub TextBox4_KeyPress1(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox4.KeyPress
        If e.KeyChar = Chr(13) Then
            'Enterキーが入力された時
            '次のコントロールをアクティブにする
            Me.SelectNextControl(CType(sender, Control), True, True, True, True)
            '設定しないと、구音がする
            e.Handled = True
        End If


    End Sub

    ''' <summary>
    ''' Both events are handled so a typed ID and an ID picked from the list load the fields in the
    ''' same way. The search is linear over the selected items and stops at the first one whose text
    ''' equals the ID.
    ''' </summary>
    Private Sub ComboBox1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox1.TextChanged, ComboBox1.SelectedIndexChanged
        Dim i As Integer
        For i = 1 To Form.ListView2.SelectedItems.Count
            Dim item As ListViewItem = New ListViewItem()

            item = Form.ListView2.SelectedItems(i - 1)

            ' If the text matches no selected item, the fields and intIndex keep their previous
            ' values.
            If Me.ComboBox1.Text = item.Text Then
                Me.ComboBox2.Text = item.SubItems(1).Text

                Me.TextBox1.Text = item.SubItems(2).Text

                Me.TextBox4.Text = item.SubItems(11).Text

                Me.TextBox5.Text = item.SubItems(6).Text

                Me.RichTextBox1.Text = item.SubItems(10).Text

                'rightメニュー用
                コピーCToolStripMenuItem.Enabled = False
                削除DToolStripMenuItem.Enabled = False

                If Clipboard.ContainsText Then
                    貼り付けPToolStripMenuItem.Enabled = True
                Else
                    貼り付けPToolStripMenuItem.Enabled = False
                End If

                If Me.RichTextBox1.TextLength = 0 Then
                    すべて選択AToolStripMenuItem.Enabled = False
                Else
                    すべて選択AToolStripMenuItem.Enabled = True
                End If
                'rightメニュー用ここまで

                intIndex = i - 1
                Exit Sub
            End If

        Next
    End Sub
    'rightメニュー用
    Private Sub コピーCToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles コピーCToolStripMenuItem.Click
        'コピー
        Clipboard.SetDataObject(Me.RichTextBox1.SelectedText)
    End Sub

    ''' <summary>
    ''' Copy and delete are disabled because a click leaves no selection for them to act on until
    ''' MouseUp checks again. Select-all is only turned on here and is never turned off.
    ''' </summary>
    Private Sub RichTextBox1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RichTextBox1.Click

        コピーCToolStripMenuItem.Enabled = False
        削除DToolStripMenuItem.Enabled = False

        If Me.RichTextBox1.TextLength = 0 Then

        Else
            すべて選択AToolStripMenuItem.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' KeyDown and KeyUp both refresh the menu, so the state matches the text length before and
    ''' after the key changes it.
    ''' </summary>
    Private Sub RichTextBox1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RichTextBox1.KeyDown

        If Me.RichTextBox1.TextLength = 0 Then
            コピーCToolStripMenuItem.Enabled = False
            削除DToolStripMenuItem.Enabled = False
            すべて選択AToolStripMenuItem.Enabled = False
        Else
            すべて選択AToolStripMenuItem.Enabled = True
        End If

    End Sub

    Private Sub RichTextBox1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RichTextBox1.KeyUp

        If Me.RichTextBox1.TextLength = 0 Then
            コピーCToolStripMenuItem.Enabled = False
            削除DToolStripMenuItem.Enabled = False
            すべて選択AToolStripMenuItem.Enabled = False
        Else
            すべて選択AToolStripMenuItem.Enabled = True
        End If

    End Sub

    Private Sub RichTextBox1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RichTextBox1.MouseUp
        ' A non-empty selection enables copy and delete. An empty one leaves them as they were,
        ' and Click has already disabled them.
        If Me.RichTextBox1.SelectedText <> Nothing Then
            'マウスで選択中の処理
            コピーCToolStripMenuItem.Enabled = True
            削除DToolStripMenuItem.Enabled = True
        End If

        If Clipboard.ContainsText Then
            貼り付けPToolStripMenuItem.Enabled = True
        Else
            貼り付けPToolStripMenuItem.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Select-all disables itself because after it runs the whole text is already selected.
    ''' </summary>
    Private Sub すべて選択AToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles すべて選択AToolStripMenuItem.Click
        Me.RichTextBox1.SelectAll()
        すべて選択AToolStripMenuItem.Enabled = False

    End Sub

    ''' <summary>
    ''' Pasting replaces the current selection, or inserts at the caret when nothing is selected,
    ''' and leaves no selection, so copy and delete are turned off.
    ''' </summary>
    Private Sub 貼り付けPToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 貼り付けPToolStripMenuItem.Click
        Me.RichTextBox1.SelectedText = Clipboard.GetText()

        コピーCToolStripMenuItem.Enabled = False
        削除DToolStripMenuItem.Enabled = False

        If Me.RichTextBox1.TextLength = 0 Then

        Else
            すべて選択AToolStripMenuItem.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Replacing Text moves the caret, so the start is saved and restored. Example: with "abcdef",
    ''' a selection start of 2 and a length of 3, the text becomes "abf" and the caret returns to
    ''' position 2.
    ''' </summary>
    Private Sub 削除DToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 削除DToolStripMenuItem.Click
        Dim start As Integer
        start = Me.RichTextBox1.SelectionStart
        Me.RichTextBox1.Text = Me.RichTextBox1.Text.Remove(Me.RichTextBox1.SelectionStart, Me.RichTextBox1.SelectionLength)
        Me.RichTextBox1.SelectionStart = start

        コピーCToolStripMenuItem.Enabled = False
        削除DToolStripMenuItem.Enabled = False

        If Me.RichTextBox1.TextLength = 0 Then
            すべて選択AToolStripMenuItem.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Toggling wraps or unwraps this form's memo and the main form's three rich text boxes
    ''' together, and sets the main form's check, which the next load of this form reads.
    ''' </summary>
    Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click

        If Me.ToolStripMenuItem1.Checked = False Then
            Me.ToolStripMenuItem1.Checked = True
            Me.RichTextBox1.WordWrap = True
            Form.ToolStripMenuItem3.Checked = True
            Form.RichTextBox1.WordWrap = True
            Form.RichTextBox2.WordWrap = True
            Form.RichTextBox3.WordWrap = True

        Else
            Me.ToolStripMenuItem1.Checked = False
            Me.RichTextBox1.WordWrap = False
            Form.ToolStripMenuItem3.Checked = False
            Form.RichTextBox1.WordWrap = False
            Form.RichTextBox2.WordWrap = False
            Form.RichTextBox3.WordWrap = False

        End If
    End Sub
End Class
