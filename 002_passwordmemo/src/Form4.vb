''' <summary>
''' Edits entries selected in the main form's list, reached through the shared Form reference.
''' Loading fills the fields from the first selected item and the category choices from table KKK.
''' ComboBox1 switches among the selected IDs, and Button1 writes the fields to table PPP by ID and
''' then patches the matching list item. Every read and write indexes list sub-items by the layout
''' the closing reload builds: 0 ID, 1 category, 2 host, 3 ID, 4 password, 5 date, 6 URL, 7–9
''' auto-login, 10 remarks, 11 keyword, 12 group. oleCn, oleReader, intIndex and TextFile are shared
''' fields that every handler reuses.
''' </summary>
Public Class Form4

    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化処理を追加します。

    End Sub

    '閉じるボタン
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Closing raises FormClosed, and Form4_FormClosed then rebuilds the main list from the
        ' database.
        Me.Close()
    End Sub
    ''' <summary>
    ''' Enter moves focus to the next control in tab order instead of being typed, so the user can
    ''' step through the fields with the keyboard.
    ''' </summary>
    Private Sub TextBox2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox2.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            'Enterキーが押されたときは、次のコントロールにフォーカスを移動する
            SelectNextControl(CType(sender, Control), True, True, True, True)
            ' Marking the key handled keeps the Enter character from reaching the text box itself.
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Same Enter-to-next-field behaviour as TextBox2, applied to the password box.
    ''' </summary>
    Private Sub TextBox3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox3.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            'Enterキーが押されたときは、次のコントロールにフォーカスを移動する
            SelectNextControl(CType(sender, Control), True, True, True, True)
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Runs when focus leaves the ID box and empties it if it holds any character outside the
    ''' allowed set.
    ''' </summary>
    Private Sub TextBox2_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox2.Validating
        Dim strIDPass As String
        strIDPass = TextBox2.Text
        ' The negated class allows only characters from '0' to 'z' in code order: digits, letters
        ' and : ; < = > ? @ [ \ ] ^ _ `. It also allows the comma, '^', and '$' through '/'. Any
        ' other character, such as a space, '!' or kana, makes IsMatch true. Example: "ab c"
        ' matches on the space, so the box is emptied.
        Dim myReg As System.Text.RegularExpressions.Regex = New System.Text.RegularExpressions.Regex("[^0-z,^$-/]+")
        ' e.Cancel is never set, so focus still moves on, and the whole text is discarded rather
        ' than just the offending characters.
        If myReg.IsMatch(strIDPass) = True Then
            TextBox2.Text = ""
            MsgBox("ローマ字・数字・一部の記号以外の文字は入力できません。", MsgBoxStyle.Exclamation, "メッセージ")
        End If
    End Sub
    '数字とローマ字とのみ
    Private Sub TextBox3_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox3.Validating
        Dim strIDPass As String
        strIDPass = TextBox3.Text
        ' Only '0' to 'z' pass, which still admits : ; < = > ? @ [ \ ] ^ _ and `. Example: "pa@ss"
        ' is kept, while "pa#ss" or "pa-ss" is cleared.
        Dim myReg As System.Text.RegularExpressions.Regex = New System.Text.RegularExpressions.Regex("[^0-z]+")
        If myReg.IsMatch(strIDPass) = True Then
            TextBox3.Text = ""
            MsgBox("ローマ字・数字以外の文字は入力できません。", MsgBoxStyle.Exclamation, "メッセージ")
        End If
    End Sub
    ''' <summary>
    ''' Enter advances focus from the host name box, like the other single-line fields.
    ''' </summary>
    Private Sub TextBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            'Enterキーが押されたときは、次のコントロールにフォーカスを移動する
            SelectNextControl(CType(sender, Control), True, True, True, True)
            e.Handled = True
        End If
    End Sub

    '変更画面が閉じたとき
    Private Sub Form4_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Rebuilds the main form's list from PPP after this dialog closes, so saved values, the
        ' stored update date and the sort group appear there. The wait cursor is restored at the
        ' end whether or not an exception was caught.
        Cursor.Current = Cursors.WaitCursor
        Try
            ' The sorter gets column 12 and the direction from the main toolbar combo. Column 12
            ' is outside every branch of ListViewItemComparer.Compare, so every pair compares as
            ' equal.
            Form.ListView1.ListViewItemSorter = New ListViewItemComparer(12, Form.ToolStripComboBox1.Text)
            Form.ListView1.Items.Clear()
            oleCn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & AccessPath & ";Persist Security Info=False;" & _
                    "Jet OLEDB:Database Password=YOUR_DB_PASSWORD"
            oleCn.Open()
            ' The query returns every row ordered by HOSUTO12, the sort-group value that
            ' Button1_Click derives from the category.
            oleCmd = New OleDb.OleDbCommand("SELECT * FROM PPP ORDER BY HOSUTO12", oleCn)
            oleReader = oleCmd.ExecuteReader()
            ' intCount is also incremented for skipped rows, so Label2 shows the number of rows
            ' read, including those without a host name.
            intCount = 0
            Do While oleReader.Read()
                ' Rows whose column 1 (host name) is null get no list item.
                If oleReader.IsDBNull(1) = True Then
                    intCount = intCount + 1
                    Continue Do
                End If
                ' Sub-items must be added in exactly this order. Their positions are the indices
                ' used by Form4_Load, ComboBox1_TextChanged, Button1_Click and
                ' ListViewItemComparer (0 = ID, 5 = date).
                Dim LV As New ListViewItem
                ' Column 0 is read with GetInt32, so the ID column must be an integer type; its
                ' text is what ComboBox1 later lists and Button1_Click converts back with CInt.
                LV.Text = oleReader.GetInt32(0).ToString 'ID(int型なのでString型に変換)
                If oleReader.IsDBNull(7) = True Then
                    LV.SubItems.Add("")
                Else
                    LV.SubItems.Add(oleReader.GetString(7)) 'カテゴリー
                End If
                LV.SubItems.Add(oleReader.GetString(1)) 'ホスト名
                If oleReader.IsDBNull(2) = True Then
                    LV.SubItems.Add("")
                Else
                    LV.SubItems.Add(oleReader.GetString(2)) 'ID
                End If
                If oleReader.IsDBNull(3) = True Then
                    LV.SubItems.Add("")
                Else
                    LV.SubItems.Add(oleReader.GetString(3)) 'パスワード
                End If
                ' Columns 1, 5 and 12 are read without a null check. A null there throws into the
                ' Catch, and the items already added stay in the list.
                LV.SubItems.Add(oleReader.GetString(5)) '更新日
                If oleReader.IsDBNull(6) = True Then
                    LV.SubItems.Add("")
                Else
                    LV.SubItems.Add(oleReader.GetString(6)) 'URL
                End If
                If oleReader.IsDBNull(8) = True Then
                    LV.SubItems.Add("")
                Else
                    LV.SubItems.Add(oleReader.GetString(8)) '自動ログインtype「ログイン」
                End If
                If oleReader.IsDBNull(9) = True Then
                    LV.SubItems.Add("")
                Else
                    LV.SubItems.Add(oleReader.GetString(9)) '自動ログインname「パスワード」
                End If
                If oleReader.IsDBNull(10) = True Then
                    LV.SubItems.Add("")
                Else
                    LV.SubItems.Add(oleReader.GetString(10)) '自動ログインname「ID」
                End If
                If oleReader.IsDBNull(4) = True Then
                    LV.SubItems.Add("")
                Else
                    LV.SubItems.Add(oleReader.GetString(4)) '備考
                End If
                If oleReader.IsDBNull(11) = True Then
                    LV.SubItems.Add("")
                Else
                    LV.SubItems.Add(oleReader.GetString(11)) 'キーワード
                End If

                '並び替えグループ
                LV.SubItems.Add(oleReader.GetString(12))

                ' The tooltip repeats the host name so it can be read when the column is narrow.
                LV.ToolTipText = oleReader.GetString(1) 'ホスト名

                Form.ListView1.Items.Add(LV)
                intCount = intCount + 1
            Loop
            ' Items.Clear dropped any selection, so clearing the preview and disabling these
            ' buttons and menu items puts the main form into its no-selection state.
            Form.RichTextBox1.Text = vbNullString
            oleCn.Close()
            Form.Label2.Text = intCount
            Form.Button1.Enabled = False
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
            ' Close is called even if Open failed; closing an OleDbConnection that is not open
            ' does nothing.
            oleCn.Close()

            'ログファイル作成・記述・閉じる
            If System.IO.File.Exists(System.IO.Path.GetFullPath("./logu.txt")) = True Then
                TextFile = System.IO.File.AppendText(System.IO.Path.GetFullPath("./logu.txt"))
                TextFile.WriteLine(Date.Now.ToString & "[変更画面]")
                TextFile.WriteLine(ex.Message)
                TextFile.Close()
            Else
                TextFile = System.IO.File.CreateText(System.IO.Path.GetFullPath("./logu.txt"))
                TextFile.Close()
                TextFile = System.IO.File.AppendText(System.IO.Path.GetFullPath("./logu.txt"))
                TextFile.WriteLine(Date.Now.ToString & "[変更画面]")
                TextFile.WriteLine(ex.Message)
                TextFile.Close()
            End If

            ' The user sees the same message that was logged.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "メッセージ")
        End Try
        Cursor.Current = Cursors.Arrow
    End Sub

    '画面がロードされたとき
    Private Sub Form4_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cursor.Current = Cursors.WaitCursor
        ' Opacity comes from the main form's percentage combo: "80" converts implicitly to 80 /
        ' 100 = 0.8. Non-numeric text throws into the Catch before anything else is loaded.
        Try
            '透過処理
            Me.Opacity = Form.ToolStripComboBox3.Text / 100

            ' Only the exact value "ON" masks the password with '*'; any other value leaves it
            ' visible.
            If strOpenUpdate = "ON" Then
                'パスワード非表示
                TextBox3.PasswordChar = "*"
            End If
            ' Word wrap starts in step with the main form's wrap menu, and
            ' ToolStripMenuItem1_Click keeps the two in step afterwards.
            If Form.ToolStripMenuItem3.Checked = False Then
                Me.ToolStripMenuItem1.Checked = False
                Me.RichTextBox1.WordWrap = False
            Else
                Me.ToolStripMenuItem1.Checked = True
                Me.RichTextBox1.WordWrap = True
            End If

            ' Opens the Jet database at AccessPath; the same connection object is reopened by each
            ' handler that queries.
            oleCn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & AccessPath & ";Persist Security Info=False;" & _
                        "Jet OLEDB:Database Password=YOUR_DB_PASSWORD"
            oleCn.Open()
            oleCmd = New OleDb.OleDbCommand("SELECT * FROM KKK", oleCn)
            oleReader = oleCmd.ExecuteReader()
            ' The leading empty entry lets the category be left blank. Rows with a null category
            ' are skipped.
            ComboBox2.Items.Add("")
            Do While oleReader.Read()
                If oleReader.IsDBNull(0) = True Then
                    Continue Do
                End If 'カテゴリー
                ComboBox2.Items.Add(oleReader.GetString(0))
            Loop
            oleCn.Close()

            '選択中の項目のIDを代入
            Dim i As Integer
            ' ComboBox1 lists the ID text of every selected main-list item, in selection order.
            ' SelectedIndex 0 needs at least one selection; with none it throws into the Catch.
            For i = 1 To Form.ListView1.SelectedItems.Count
                ComboBox1.Items.Add(Form.ListView1.SelectedItems.Item(i - 1).Text)
            Next
            ' Setting SelectedIndex raises ComboBox1_TextChanged, which fills the fields from item
            ' 0 and sets intIndex to 0. The assignments below then repeat that fill.
            ComboBox1.SelectedIndex = 0
            '表示項目と値を取得して、変更コントロールに代入
            Dim LVlist As New ListViewItem
            LVlist = Form.ListView1.SelectedItems.Item(0)
            ' Sub-items 5 (date) and 12 (group) have no field here; Button1_Click recomputes them
            ' when saving.
            ComboBox2.Text = LVlist.SubItems(1).Text 'カテゴリー
            TextBox1.Text = LVlist.SubItems(2).Text 'ホスト名
            TextBox2.Text = LVlist.SubItems(3).Text 'ID
            TextBox3.Text = LVlist.SubItems(4).Text 'パスワード
            '無い場合nullで返ってくる
            TextBox4.Text = LVlist.SubItems(11).Text 'キーワード
            TextBox5.Text = LVlist.SubItems(6).Text 'URL
            TextBox6.Text = LVlist.SubItems(7).Text '自動入力
            TextBox7.Text = LVlist.SubItems(8).Text '自動入力「PASS]
            TextBox8.Text = LVlist.SubItems(9).Text '自動入力[ID]
            RichTextBox1.Text = LVlist.SubItems(10).Text '備考

            ' Paste is offered only while the clipboard holds text.
            If Clipboard.ContainsText = True Then '貼り付け
                Me.貼り付けPToolStripMenuItem.Enabled = True
            Else
                Me.貼り付けPToolStripMenuItem.Enabled = False
            End If
            ' TextLength converts to Boolean, so any nonzero length counts as True and an empty
            ' box as False.
            If Me.RichTextBox1.TextLength Then
                Me.すべて選択AToolStripMenuItem.Enabled = True
            Else
                Me.すべて選択AToolStripMenuItem.Enabled = False
            End If
        Catch ex As Exception
            oleCn.Close()

            'ログファイル作成・記述・閉じる
            If System.IO.File.Exists(System.IO.Path.GetFullPath("./logu.txt")) = True Then
                TextFile = System.IO.File.AppendText(System.IO.Path.GetFullPath("./logu.txt"))
                TextFile.WriteLine(Date.Now.ToString & "[変更画面]")
                TextFile.WriteLine(ex.Message)
                TextFile.Close()
            Else
                TextFile = System.IO.File.CreateText(System.IO.Path.GetFullPath("./logu.txt"))
                TextFile.Close()
                TextFile = System.IO.File.AppendText(System.IO.Path.GetFullPath("./logu.txt"))
                TextFile.WriteLine(Date.Now.ToString & "[変更画面]")
                TextFile.WriteLine(ex.Message)
                TextFile.Close()
            End If

            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "メッセージ")
        End Try
        Cursor.Current = Cursors.Arrow
    End Sub

    '変更クリック時
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Cursor.Current = Cursors.WaitCursor
        Try
            Dim strDate As Date = Nothing
            ' Host name, ID and password must be non-blank after trimming. Otherwise nothing is
            ' written and the cursor is reset before leaving.
            If TextBox1.Text.Trim = vbNullString Or TextBox2.Text.Trim = vbNullString Or TextBox3.Text.Trim = vbNullString Then
                MsgBox("名称・ID・パスワードのいずれかが未入力です。", MsgBoxStyle.Exclamation, "メッセージ")
                Cursor.Current = Cursors.Arrow
                Exit Sub
            End If

            ' The timestamp is later stored with CStr in the current culture's date format, which
            ' ListViewItemComparer reads back with Date.Parse for column 5.
            strDate = Now                   'システム日付を取得

            oleCn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & AccessPath & ";Persist Security Info=False;" & _
                        "Jet OLEDB:Database Password=YOUR_DB_PASSWORD"
            oleCn.Open()
            ' Looks up the chosen category's sort order in KKK. With no matching row, for example
            ' for the blank category, intHosuto12 stays 9999. With several rows, the last one read
            ' wins.
            oleCmd = New OleDb.OleDbCommand("SELECT * FROM KKK WHERE KATEGORI=?", oleCn)
            oleCmd.Parameters.AddWithValue("KATEGORI", ComboBox2.Text)
            oleReader = oleCmd.ExecuteReader()
            Dim intHosuto12 As Integer = 9999
            Do While oleReader.Read()
                ' Column 1 text is converted implicitly to Integer; non-numeric text throws and
                ' the update is never run.
                intHosuto12 = oleReader.GetString(1) 'ホスト名並び順
            Loop
            ' OleDb parameters are positional. The AddWithValue calls must follow the ? order
            ' exactly, HOSUTO through HOSUTO12 and then ID; the names passed are not used for
            ' matching.
            oleCmd = New OleDb.OleDbCommand("UPDATE PPP SET HOSUTO=?,HOSUTO2=?,HOSUTO3=?,HOSUTO4=?" & _
                 ",HOSUTO5=?,HOSUTO6=?,HOSUTO7=?,HOSUTO8=?,HOSUTO9=?,HOSUTO10=?,HOSUTO11=?,HOSUTO12=? WHERE ID=?", oleCn)
            oleCmd.Parameters.AddWithValue("HOSUTO", TextBox1.Text.Trim)
            oleCmd.Parameters.AddWithValue("HOSUTO2", TextBox2.Text.Trim)
            oleCmd.Parameters.AddWithValue("HOSUTO3", TextBox3.Text.Trim)
            oleCmd.Parameters.AddWithValue("HOSUTO4", RichTextBox1.Text.Trim)
            ' The update date and, below, the sort group are written as strings.
            oleCmd.Parameters.AddWithValue("HOSUTO5", CStr(strDate))
            oleCmd.Parameters.AddWithValue("HOSUTO6", TextBox5.Text.Trim)
            oleCmd.Parameters.AddWithValue("HOSUTO7", ComboBox2.Text)
            oleCmd.Parameters.AddWithValue("HOSUTO8", TextBox6.Text.Trim)
            oleCmd.Parameters.AddWithValue("HOSUTO9", TextBox7.Text.Trim)
            oleCmd.Parameters.AddWithValue("HOSUTO10", TextBox8.Text.Trim)
            oleCmd.Parameters.AddWithValue("HOSUTO11", TextBox4.Text.Trim)
            oleCmd.Parameters.AddWithValue("HOSUTO12", CStr(intHosuto12))
            ' The row is chosen by ComboBox1's text. A non-numeric entry makes CInt throw before
            ' ExecuteNonQuery, so nothing is changed.
            oleCmd.Parameters.AddWithValue("ID", CInt(ComboBox1.Text))
            oleCmd.ExecuteNonQuery()
            oleCn.Close()

            '選択しているインデックスコントロールにセット
            Dim LV As New ListViewItem
            ' intIndex, set by ComboBox1_TextChanged, is this ID's position among the main list's
            ' selected items. Only sub-items that have a field are patched here; date and group
            ' show up after the reload in Form4_FormClosed.
            LV = Form.ListView1.SelectedItems.Item(intIndex)
            LV.SubItems(1).Text = ComboBox2.Text 'カテゴリー
            LV.SubItems(2).Text = TextBox1.Text.Trim 'ホスト名
            LV.SubItems(3).Text = TextBox2.Text.Trim 'ID
            LV.SubItems(4).Text = TextBox3.Text.Trim  'パスワード
            LV.SubItems(11).Text = TextBox4.Text.Trim  'キーワード
            LV.SubItems(6).Text = TextBox5.Text.Trim 'URL
            LV.SubItems(7).Text = TextBox6.Text.Trim '自動ログインname「ID」
            LV.SubItems(8).Text = TextBox7.Text.Trim '自動ログインname「パスワード」
            LV.SubItems(9).Text = TextBox8.Text.Trim '自動ログインtype「ログイン」
            LV.SubItems(10).Text = RichTextBox1.Text.Trim '備考
            MsgBox("変更が完了しました。", MsgBoxStyle.OkOnly, "メッセージ")
        Catch ex As Exception
            oleCn.Close()

            'ログファイル作成・記述・閉じる
            If System.IO.File.Exists(System.IO.Path.GetFullPath("./logu.txt")) = True Then
                TextFile = System.IO.File.AppendText(System.IO.Path.GetFullPath("./logu.txt"))
                TextFile.WriteLine(Date.Now.ToString & "[変更画面]")
                TextFile.WriteLine(ex.Message)
                TextFile.Close()
            Else
                TextFile = System.IO.File.CreateText(System.IO.Path.GetFullPath("./logu.txt"))
                TextFile.Close()
                TextFile = System.IO.File.AppendText(System.IO.Path.GetFullPath("./logu.txt"))
                TextFile.WriteLine(Date.Now.ToString & "[変更画面]")
                TextFile.WriteLine(ex.Message)
                TextFile.Close()
            End If

            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "メッセージ")
        End Try
        Cursor.Current = Cursors.Arrow
    End Sub

    'ランダム文字列クリック変更画面
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' intCheck = 2 and FormU = Me are shared values set before the modal Form7 opens, and
        ' ShowDialog blocks until that dialog closes.
        Dim hyoji As New Form7
        intCheck = 2
        FormU = Me
        hyoji.ShowDialog()
    End Sub

    'エンターキーは次項目
    Private Sub TextBox5_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox5.KeyPress
        ' Enter advances focus from the URL box.
        If e.KeyChar = ControlChars.Cr Then
            'Enterキーが押されたときは、次のコントロールにフォーカスを移動する
            SelectNextControl(CType(sender, Control), True, True, True, True)
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Enter advances focus from the first auto-login box.
    ''' </summary>
    Private Sub TextBox6_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox6.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            'Enterキーが押されたときは、次のコントロールにフォーカスを移動する
            SelectNextControl(CType(sender, Control), True, True, True, True)
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Enter advances focus from the second auto-login box.
    ''' </summary>
    Private Sub TextBox7_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox7.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            'Enterキーが押されたときは、次のコントロールにフォーカスを移動する
            SelectNextControl(CType(sender, Control), True, True, True, True)
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Enter advances focus from the third auto-login box.
    ''' </summary>
    Private Sub TextBox8_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox8.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            'Enterキーが押されたときは、次のコントロールにフォーカスを移動する
            SelectNextControl(CType(sender, Control), True, True, True, True)
            e.Handled = True
        End If
    End Sub
    '記号とローマ字とのみ
    Private Sub TextBox6_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox6.Validating
        ' Same allowed set as TextBox2: '0' to 'z', the comma, '^' and '$' through '/'. Anything
        ' else empties the box.
        Dim strIDPass As String
        strIDPass = TextBox6.Text
        Dim myReg As System.Text.RegularExpressions.Regex = New System.Text.RegularExpressions.Regex("[^0-z,^$-/]+")
        If myReg.IsMatch(strIDPass) = True Then
            TextBox6.Text = ""
            MsgBox("ローマ字・数字・一部の記号以外の文字は入力できません。", MsgBoxStyle.Exclamation, "メッセージ")
        End If
    End Sub
    '記号とローマ字とのみ
    Private Sub TextBox7_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox7.Validating
        ' Same check as TextBox6, applied to TextBox7.
        Dim strIDPass As String
        strIDPass = TextBox7.Text
        Dim myReg As System.Text.RegularExpressions.Regex = New System.Text.RegularExpressions.Regex("[^0-z,^$-/]+")
        If myReg.IsMatch(strIDPass) = True Then
            TextBox7.Text = ""
            MsgBox("ローマ字・数字・一部の記号以外の文字は入力できません。", MsgBoxStyle.Exclamation, "メッセージ")
        End If
    End Sub
    '記号とローマ字とのみ
    Private Sub TextBox8_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox8.Validating
        ' Same check as TextBox6, applied to TextBox8.
        Dim strIDPass As String
        strIDPass = TextBox8.Text
        Dim myReg As System.Text.RegularExpressions.Regex = New System.Text.RegularExpressions.Regex("[^0-z,^$-/]+")
        If myReg.IsMatch(strIDPass) = True Then
            TextBox8.Text = ""
            MsgBox("ローマ字・数字・一部の記号以外の文字は入力できません。", MsgBoxStyle.Exclamation, "メッセージ")
        End If
    End Sub

    '自動ログインボタンクリック
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ' intCheck2 = 2 and FormU = Me are set before frmAutoLogin opens modally, mirroring the
        ' Button3 pattern.
        Dim hyoji As New frmAutoLogin
        intCheck2 = 2
        FormU = Me
        hyoji.ShowDialog()
    End Sub

    'エンターキーは次項目
    Private Sub TextBox4_KeyPress1(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox4.KeyPress
        ' Enter advances focus from the keyword box.
        If e.KeyChar = ControlChars.Cr Then
            'Enterキーが押されたときは、次のコントロールにフォーカスを移動する
            SelectNextControl(CType(sender, Control), True, True, True, True)
            e.Handled = True
        End If
    End Sub
    'Noを選択したとき、全ての情報を更新する
    Private Sub ComboBox1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox1.TextChanged, ComboBox1.SelectedIndexChanged
        ' Handles both TextChanged and SelectedIndexChanged, so one pick can run it twice with the
        ' same result. It looks for the selected item whose ID text equals ComboBox1's text and
        ' refills every field from it. Text matching no selected ID leaves the fields and intIndex
        ' unchanged. Example: selected IDs 7 then 3; choosing "3" gives intIndex = 1.
        Dim j As Integer
        For j = 1 To Form.ListView1.SelectedItems.Count
            Dim LVlist As New ListViewItem
            LVlist = Form.ListView1.SelectedItems.Item(j - 1)
            If ComboBox1.Text = LVlist.Text Then
                ComboBox2.Text = LVlist.SubItems(1).Text 'カテゴリー
                TextBox1.Text = LVlist.SubItems(2).Text 'ホスト名
                TextBox2.Text = LVlist.SubItems(3).Text 'ID
                TextBox3.Text = LVlist.SubItems(4).Text 'パスワード
                '無い場合nullで返ってくる
                TextBox4.Text = LVlist.SubItems(11).Text 'キーワード
                TextBox5.Text = LVlist.SubItems(6).Text 'URL
                TextBox6.Text = LVlist.SubItems(7).Text '自動入力
                TextBox7.Text = LVlist.SubItems(8).Text '自動入力「PASS]
                TextBox8.Text = LVlist.SubItems(9).Text '自動入力[ID]
                RichTextBox1.Text = LVlist.SubItems(10).Text '備考
                ' Refilling RichTextBox1 drops any selection, so copy and delete start disabled.
                Me.コピーCToolStripMenuItem.Enabled = False
                Me.削除DToolStripMenuItem.Enabled = False

                If Clipboard.ContainsText = True Then '貼り付け
                    Me.貼り付けPToolStripMenuItem.Enabled = True
                Else
                    Me.貼り付けPToolStripMenuItem.Enabled = False
                End If
                If Me.RichTextBox1.TextLength Then
                    Me.すべて選択AToolStripMenuItem.Enabled = True
                Else
                    Me.すべて選択AToolStripMenuItem.Enabled = False
                End If
                ' Exit For stops at the first match, so a duplicated ID would always resolve to
                ' its earliest selected position.
                intIndex = j - 1
                Exit For
            End If
        Next
    End Sub

    'コピーメニュー
    Private Sub コピーCToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles コピーCToolStripMenuItem.Click
        ' Copies only the selected part of the remarks box.
        Clipboard.SetDataObject(Me.RichTextBox1.SelectedText)
    End Sub

    'クリックしたとき
    Private Sub RichTextBox1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RichTextBox1.Click
        ' A click alone never enables copy or delete; RichTextBox1_MouseUp does that once text is
        ' selected.
        Me.コピーCToolStripMenuItem.Enabled = False
        Me.削除DToolStripMenuItem.Enabled = False
        If Me.RichTextBox1.TextLength Then
            Me.すべて選択AToolStripMenuItem.Enabled = True
        End If
    End Sub

    '何かキーを押されたとき
    Private Sub RichTextBox1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RichTextBox1.KeyDown
        ' With an empty box, all three editing items are disabled; with text, only select-all is
        ' re-enabled.
        If Me.RichTextBox1.TextLength Then
            Me.すべて選択AToolStripMenuItem.Enabled = True
        Else
            Me.コピーCToolStripMenuItem.Enabled = False
            Me.削除DToolStripMenuItem.Enabled = False
            Me.すべて選択AToolStripMenuItem.Enabled = False
        End If
    End Sub

    'キーボード Ctrl+A
    Private Sub RichTextBox1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RichTextBox1.KeyUp
        ' Runs after each key release, so the menu reflects text typed or removed by that key.
        If Me.RichTextBox1.TextLength Then
            Me.すべて選択AToolStripMenuItem.Enabled = True
        Else
            Me.コピーCToolStripMenuItem.Enabled = False
            Me.削除DToolStripMenuItem.Enabled = False
            Me.すべて選択AToolStripMenuItem.Enabled = False
        End If
    End Sub

    'マウスをクリックを話したとき
    Private Sub RichTextBox1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RichTextBox1.MouseUp
        'コピーメニューが使用可能かを判断: 文字列が選択されていれば使用可能
        If RichTextBox1.SelectedText <> vbNullString Then
            ' Copy and delete are enabled only here; the Click, key and menu handlers are what
            ' disable them again.
            Me.コピーCToolStripMenuItem.Enabled = True
            Me.削除DToolStripMenuItem.Enabled = True
        End If
        '貼り付けメニューが使用可能かを判断: クリップボードに文字があれば使用可能
        If Clipboard.ContainsText = True Then
            ' Paste follows the clipboard each time the mouse is released.
            Me.貼り付けPToolStripMenuItem.Enabled = True
        Else
            Me.貼り付けPToolStripMenuItem.Enabled = False
        End If
    End Sub

    'すべて選択メニュー
    Private Sub すべて選択AToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles すべて選択AToolStripMenuItem.Click
        ' Select-all disables itself after use until a click, key or paste re-enables it.
        Me.RichTextBox1.SelectAll()
        Me.すべて選択AToolStripMenuItem.Enabled = False
    End Sub

    '貼り付けメニュー
    Private Sub 貼り付けPToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 貼り付けPToolStripMenuItem.Click
        ' Replaces the selection, or inserts at the caret, with the clipboard text; GetText gives
        ' an empty string when the clipboard holds none.
        Me.RichTextBox1.SelectedText = Clipboard.GetText
        Me.コピーCToolStripMenuItem.Enabled = False
        Me.削除DToolStripMenuItem.Enabled = False
        If Me.RichTextBox1.TextLength Then
            Me.すべて選択AToolStripMenuItem.Enabled = True
        End If
    End Sub

    '削除メニュー
    Private Sub 削除DToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 削除DToolStripMenuItem.Click
        Dim intPosition As Integer
        ' Example: with "abcdef", SelectionStart 2 and SelectionLength 3, the text becomes "abf".
        ' Reassigning Text moves the caret, so the saved start 2 is put back.
        intPosition = Me.RichTextBox1.SelectionStart
        Me.RichTextBox1.Text = Me.RichTextBox1.Text.Remove(Me.RichTextBox1.SelectionStart, Me.RichTextBox1.SelectionLength)
        Me.RichTextBox1.SelectionStart = intPosition
        Me.コピーCToolStripMenuItem.Enabled = False
        Me.削除DToolStripMenuItem.Enabled = False
        'テキストボックスが空ならすべて選択は使えない
        If Me.RichTextBox1.TextLength = 0 Then
            Me.すべて選択AToolStripMenuItem.Enabled = False
        End If
    End Sub

    '個人情報クリック
    Private Sub Button5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button5.Click
        '非表示にしているか確認
        If strOpenPassIn8Visible = vbNullString Or strOpenPassIn8Visible = "非表示" Then
            'パスワード設定されていない・非表示にしていない場合
        Else
            ' Reached only when strOpenPassIn8Visible is neither empty nor "非表示". If
            ' strOpenPassword2 is set, frmPassOpen2 is shown first, and intOpen2Check = 2 after it
            ' closes aborts without opening frmAutoAnAbout.
            If strOpenPassword2 <> vbNullString Then 'パスワード設定されている
                Dim hyoji As New frmPassOpen2
                hyoji.ShowDialog()
                If intOpen2Check = 2 Then Exit Sub
            End If
        End If

        ' Opened directly when the visibility setting is empty or "非表示", or when no second
        ' password is set.
        Dim hyoji2 As New frmAutoAnAbout
        hyoji2.ShowDialog()
    End Sub

    '右端で折り返し
    Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click
        ' Toggles wrapping here and on the main form's three rich text boxes and wrap menu check,
        ' so Form4_Load's mirroring stays consistent.
        If ToolStripMenuItem1.Checked = False Then
            ToolStripMenuItem1.Checked = True
            Me.RichTextBox1.WordWrap = True
            Form.ToolStripMenuItem3.Checked = True
            Form.RichTextBox1.WordWrap = True
            Form.RichTextBox2.WordWrap = True
            Form.RichTextBox3.WordWrap = True
        Else
            ToolStripMenuItem1.Checked = False
            Me.RichTextBox1.WordWrap = False
            Form.ToolStripMenuItem3.Checked = False
            Form.RichTextBox1.WordWrap = False
            Form.RichTextBox2.WordWrap = False
            Form.RichTextBox3.WordWrap = False
        End If
    End Sub

    'ListViewの並び替え
    Public Class ListViewItemComparer
        Implements IComparer

        ''' <summary>
        ''' Sub-item index to compare; what each index holds comes from the layout built in
        ''' Form4_FormClosed.
        ''' </summary>
        Private _column As Integer
        ''' <summary>
        ''' The constructor only ever assigns Ascending or Descending.
        ''' </summary>
        Private _order As SortOrder

        ''' <summary>
        ''' Any text other than "昇順", including an empty string, gives descending order.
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
        ''' Column 5 compares parsed dates. Columns 1–4 and 6 use culture-sensitive String.Compare.
        ''' Column 0 subtracts parsed integers: "10" versus "9" gives 1, so 9 sorts first when
        ''' ascending. Any other column, such as 12, leaves result at 0.
        ''' </summary>
        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
            Dim itemX As ListViewItem
            Dim itemY As ListViewItem
            Dim result As Integer = 0
            itemX = CType(x, ListViewItem)
            itemY = CType(y, ListViewItem)
            ' Date.Parse uses the current culture, matching how Button1_Click stores the date with
            ' CStr; an unparsable date throws.
            If _column = 5 Then
                '更新日
                result = Date.Compare(Date.Parse(itemX.SubItems(_column).Text), Date.Parse(itemY.SubItems(_column).Text))
            ElseIf _column = 1 Or _column = 2 Or _column = 3 Or _column = 4 Or _column = 6 Then
                result = String.Compare(itemX.SubItems(_column).Text, itemY.SubItems(_column).Text)
            ElseIf _column = 0 Then
                'ID
                result = Integer.Parse(itemX.SubItems(_column).Text) - Integer.Parse(itemY.SubItems(_column).Text)
            End If
            ' Descending negates the ascending result, so 10 - 9 = 1 becomes -1.
            If _order = SortOrder.Descending Then
                result = -result
            ElseIf _order = SortOrder.None Then
                result = 0
            End If
            Return result
        End Function
    End Class
End Class
