' Shows every RECORD row newest-first in a list view and lets the user delete selected rows from
' the Access database through the shared oleCn connection. Load and both delete handlers fill the
' list with the same loop. Each row becomes one item whose two password columns are masked with
' asterisks while field 5 is "0", and whose last subitem sits in a zero-width column and holds the
' field-6 integer that the delete handlers pass as ID. The button and menu delete handlers run
' identical code: an optional second-password dialog, a confirmation, one DELETE per selected
' item, then a full clear and reload. Any exception is closed out, appended to logu.txt and shown
' in a message box.
Imports System.Data.OleDb
Imports System.IO

Public Class frmRecordAbout
    ''' <summary>
    ''' Built around ListView1 when the form loads and kept in this field for as long as the form
    ''' exists; no other member of this class calls it.
    ''' </summary>
    Private clsLvwMsg As Module1.ListViewListner

    ''' <summary>
    ''' Opens the shared connection, then turns each row of the descending ID query into one list
    ''' item. Subitem order must stay fixed because the delete handlers read the ID back by
    ''' position.
    ''' </summary>
    Private Sub frmRecordAbout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cursor.Current() = Cursors.WaitCursor
        Dim intCount As Integer
        Try
            '' Me.ListView1がクラス化している
            clsLvwMsg = New Module1.ListViewListner(Me.ListView1)

            ''[パスワードメモアクセスに接続]
            oleCn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;" & _
                            "Data Source=" & AccessPath & ";" & _
                            "Persist Security Info=False;" & _
                            "Jet OLEDB:Database Password=<DB_PASSWORD>"
            oleCn.Open()
            ''[全データを降順で表示]
            oleCmd = New OleDb.OleDbCommand("SELECT * FROM RECORD ORDER BY ID DESC", oleCn)
            oleReader = oleCmd.ExecuteReader()
            ' Do Until Not Read() keeps looping while Read returns True, so each row is visited
            ' once and an empty table just leaves the list empty with a count of 0.
            Do Until Not oleReader.Read()
                Dim tmpBangou As Integer
                ''リストビューのアイテム（行）を表現するオブジェクト
                Dim item As New ListViewItem
                item.Text = oleReader.GetString(0)
                If Not oleReader.IsDBNull(1) Then
                    item.SubItems.Add(oleReader.GetString(1))
                Else
                    item.SubItems.Add("")
                End If
                '[パス1表示]
                If Not oleReader.IsDBNull(2) Then
                    ' Field 5 is read as text. Only "0" masks the value, and any other value shows
                    ' the stored password in clear.
                    If oleReader.GetString(5) = "0" Then ''編集可のときパスワードは伏せる
                        Dim strBangou As String = Nothing
                        ' The loop runs from 0 to Length - 1, so it adds one asterisk per
                        ' character. For example, a five-character password becomes "*****", which
                        ' shows the length but not the content.
                        For tmpBangou = 0 To oleReader.GetString(2).Length - 1
                            strBangou = strBangou & "*"
                        Next
                        item.SubItems.Add(strBangou)
                    Else   ''ロックの時、パスワードは表示
                        item.SubItems.Add(oleReader.GetString(2))
                    End If
                Else
                    item.SubItems.Add("")
                End If

                '[パス2表示]
                If Not oleReader.IsDBNull(3) Then
                    ' Same masking rule as the first password, applied to field 3.
                    If oleReader.GetString(5) = "0" Then ''編集可のときパスワードは伏せる
                        Dim strBangou As String = Nothing
                        For tmpBangou = 0 To oleReader.GetString(3).Length - 1
                            strBangou = strBangou & "*"
                        Next
                        item.SubItems.Add(strBangou)
                    Else   ''ロックの時、パスワードは表示
                        item.SubItems.Add(oleReader.GetString(3))
                    End If
                Else
                    item.SubItems.Add("")
                End If
                ' SubItems(4) takes field 4, and SubItems(5) takes the integer in field 6. The
                ' width handler hides that subitem's column, and the delete handlers parse its
                ' text back into the ID parameter.
                item.SubItems.Add(oleReader.GetString(4))
                item.SubItems.Add(oleReader.GetInt32(6))
                ' The same field 5 that controls masking also colours the row, so a row shown in
                ' red is one whose passwords are shown unmasked.
                If oleReader.GetString(5) = "1" Then ''固定された行は色をつける
                    item.ForeColor = Color.Red
                End If

                ''ツールチップの設定　抑止の設定されている列が省略されている時に表示される
                item.ToolTipText = oleReader.GetString(0)
                ListView1.Items.Add(item)
                ' intCount counts only the rows that reached the list, so the label below shows
                ' the number of displayed records.
                intCount = intCount + 1
            Loop
            oleCn.Close()
            '[ログイン回数表示]
            Me.Label2.Text = intCount

        Catch ex As Exception
            ''失敗したら
            '[フォルダが存在するか]
            oleCn.Close()
            ' The log path is resolved against the current working directory. A missing file is
            ' created first and then appended to, so both branches end with the same two lines: a
            ' timestamp with the screen tag, then the exception message.
            If File.Exists(Path.GetFullPath("./logu.txt")) = True Then
                TextFile = File.AppendText(Path.GetFullPath("./logu.txt"))
                TextFile.WriteLine(Date.Now.ToString() & "[履歴画面]")
                TextFile.WriteLine(ex.Message)
                TextFile.Close()
            Else
                TextFile = File.CreateText(Path.GetFullPath("./logu.txt"))
                TextFile.Close()
                '続けてLogファイルに書き込む
                TextFile = File.AppendText(Path.GetFullPath("./logu.txt"))
                TextFile.WriteLine(Date.Now.ToString() & "[履歴画面]")
                TextFile.WriteLine(ex.Message)
                TextFile.Close()
            End If
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "メッセージ")
        End Try
        ' Reached after both a normal load and a handled exception, so the wait cursor set at the
        ' start is cleared either way.
        Cursor.Current() = Cursors.Arrow

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click ''OKボタン
        Me.Close()
    End Sub

    ''' <summary>
    ''' Works together with ColumnWidthChanging. That handler raises intCheck4, and this handler
    ''' then snaps every column back to 180, 160, 180, 180, 120 and 0 pixels and lowers the flag, so
    ''' user resizing never sticks.
    ''' </summary>
    Private Sub ListView1_ColumnWidthChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnWidthChangedEventArgs) Handles ListView1.ColumnWidthChanged
        If intCheck4 = 1 Then '' 乱れていた場合、サイズを元に戻す
            If Me.ListView1.Columns(0).Width <> 180 Then
                Me.ListView1.Columns(0).Width = 180
            End If
            If Me.ListView1.Columns(1).Width <> 160 Then
                Me.ListView1.Columns(1).Width = 160
            End If
            If Me.ListView1.Columns(2).Width <> 180 Then
                Me.ListView1.Columns(2).Width = 180
            End If
            If Me.ListView1.Columns(3).Width <> 180 Then
                Me.ListView1.Columns(3).Width = 180
            End If
            If Me.ListView1.Columns(4).Width <> 120 Then
                Me.ListView1.Columns(4).Width = 120
            End If
            ' Column 5 is kept at width 0 so that the ID subitem stays out of view but remains
            ' readable by the delete code.
            If Me.ListView1.Columns(5).Width <> 0 Then
                Me.ListView1.Columns(5).Width = 0
            End If
            intCheck4 = 0
        End If
    End Sub

    Private Sub ListView1_ColumnWidthChanging(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnWidthChangingEventArgs) Handles ListView1.ColumnWidthChanging
        ' Only raises the flag; the actual width reset happens in ColumnWidthChanged once the
        ' change has been applied.
        intCheck4 = 1
    End Sub

    ''' <summary>
    ''' Delete is offered only while at least one item is selected, which keeps the delete handlers
    ''' from reading SelectedItems(0) on an empty selection.
    ''' </summary>
    Private Sub ListView1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged
        '何も選択されていない時
        If ListView1.SelectedItems.Count = 0 Then
            Me.Button2.Enabled = False ''削除ボタンを押せないように
            Me.削除DToolStripMenuItem.Enabled = False
        Else
            Me.Button2.Enabled = True ''削除ボタンを押せるように（非アクティブ時も押せるようになっている）
            Me.削除DToolStripMenuItem.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Deletes every selected record, then rebuilds the list from the database instead of removing
    ''' items locally, so the list and the row count always reflect what remains in the table.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ''削除ボタン
        '[パス５表示]
        If strOpenPassIn5Visible = Nothing Or strOpenPassIn5Visible = "非表示" Then
        Else
            ' The extra password dialog appears only when strOpenPassIn5Visible holds a value
            ' other than "非表示" and strOpenPassword2 is set. VB string comparison treats an empty
            ' string as equal to Nothing, so an empty value skips the check too.
            If Not strOpenPassword2 = Nothing Then ''ACCESS側が設定されている時
                Dim frm As New frmPassOpen2
                frm.ShowDialog()
                ' frmPassOpen2 reports its outcome through the shared intOpen2Check. A value of 2
                ' ends the handler before the cursor or the database is touched.
                If intOpen2Check = 2 Then ''認証されなかった場合
                    Exit Sub
                End If
            End If
        End If
        Cursor.Current() = Cursors.WaitCursor
        Dim intCount As Integer
        Try
            Dim strMessageReturn As String
            Dim intCount2 As Integer
            ' The wording changes with the selection size. For example, three selected rows give
            ' "これらの3個のレコードを削除してもよろしいですか？".
            If ListView1.SelectedItems.Count = 1 Then
                strMessageReturn = MsgBox("1個のレコードを削除してもよろしいですか？", MsgBoxStyle.YesNo, "メッセージ")
            Else
                strMessageReturn = MsgBox("これらの" & ListView1.SelectedItems.Count & "個のレコードを削除してもよろしいですか？", MsgBoxStyle.YesNo, "メッセージ")
            End If
            ' No returns before the connection is opened.
            If strMessageReturn = MsgBoxResult.Yes Then ''はい
            ElseIf strMessageReturn = MsgBoxResult.No Then ''いいえ
                Exit Sub
            End If

            oleCn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;" & _
                            "Data Source=" & AccessPath & ";" & _
                            "Persist Security Info=False;" & _
                            "Jet OLEDB:Database Password=<DB_PASSWORD>"
            oleCn.Open()

            ' The list is not cleared until after this loop, so SelectedItems keeps the same
            ' indexes throughout and each position from 0 to Count - 1 is deleted once.
            For intCount2 = 1 To ListView1.SelectedItems.Count '' 選択されている以上の指定はさせない
                '[ＩＤを指定して削除する]
                oleCmd = New OleDbCommand("DELETE FROM RECORD " & _
                            " WHERE ID=?", oleCn)
                ' OleDb binds parameters by position to the ? placeholder, so the name "@ID" has
                ' no effect. CInt fails on non-numeric text, which would send control to the Catch
                ' block.
                oleCmd.Parameters.AddWithValue("@ID", CInt(ListView1.SelectedItems(intCount2 - 1).SubItems(5).Text))
                oleCmd.ExecuteNonQuery()
            Next
            oleCn.Close()

            '' 　ListViewの全項目を削除して再表示
            ListView1.Items.Clear()
            ' Reloads with the same query and the same item layout as the Load handler, so any
            ' change to the columns must be made in all three places.
            oleCn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;" & _
                            "Data Source=" & AccessPath & ";" & _
                            "Persist Security Info=False;" & _
                            "Jet OLEDB:Database Password=<DB_PASSWORD>"
            oleCn.Open()
            ''[全データを降順で表示]
            oleCmd = New OleDb.OleDbCommand("SELECT * FROM RECORD ORDER BY ID DESC", oleCn)
            oleReader = oleCmd.ExecuteReader()
            Do Until Not oleReader.Read()
                Dim tmpBangou As Integer ''パスワード伏せる用ダミー
                ''リストビューのアイテム（行）を表現するオブジェクト
                Dim item As New ListViewItem
                item.Text = oleReader.GetString(0)
                If Not oleReader.IsDBNull(1) Then
                    item.SubItems.Add(oleReader.GetString(1))
                Else
                    item.SubItems.Add("")
                End If
                '[パス1表示]
                If Not oleReader.IsDBNull(2) Then
                    If oleReader.GetString(5) = "0" Then ''編集可のときパスワードは伏せる
                        Dim strBangou As String = Nothing
                        For tmpBangou = 0 To oleReader.GetString(2).Length - 1
                            strBangou = strBangou & "*"
                        Next
                        item.SubItems.Add(strBangou)
                    Else   ''ロックの時、パスワードは表示
                        item.SubItems.Add(oleReader.GetString(2))
                    End If
                Else
                    item.SubItems.Add("")
                End If

                '[パス2表示]
                If Not oleReader.IsDBNull(3) Then
                    If oleReader.GetString(5) = "0" Then ''編集可のときパスワードは伏せる
                        Dim strBangou As String = Nothing
                        For tmpBangou = 0 To oleReader.GetString(3).Length - 1
                            strBangou = strBangou & "*"
                        Next
                        item.SubItems.Add(strBangou)
                    Else   ''ロックの時、パスワードは表示
                        item.SubItems.Add(oleReader.GetString(3))
                    End If
                Else
                    item.SubItems.Add("")
                End If
                item.SubItems.Add(oleReader.GetString(4))
                ' The integer from field 6 becomes the ID text that later deletes read from
                ' SubItems(5).
                item.SubItems.Add(oleReader.GetInt32(6))
                If oleReader.GetString(5) = "1" Then ''固定された行は色をつける
                    item.ForeColor = Color.Red
                End If
                item.ToolTipText = oleReader.GetString(0)

                ListView1.Items.Add(item)

                intCount = intCount + 1
            Loop
            oleCn.Close()
            '[ログイン回数表示]
            Me.Label2.Text = intCount
            ' After the reload nothing is selected, so both delete entries are switched off until
            ' SelectionChanged enables them again.
            Button2.Enabled = False ''行がからの場合、削除ボタンを押せないように
            削除DToolStripMenuItem.Enabled = False ''row(index)を呼ぶ場合に先に死ぬため

        Catch ex As Exception
            ''失敗したら
            '[フォルダが存在するか]
            oleCn.Close()
            ' Uses the same log format and tag as the Load handler, so entries from loading and
            ' deleting cannot be told apart by the tag.
            If File.Exists(Path.GetFullPath("./logu.txt")) = True Then
                TextFile = File.AppendText(Path.GetFullPath("./logu.txt"))
                TextFile.WriteLine(Date.Now.ToString() & "[履歴画面]")
                TextFile.WriteLine(ex.Message)
                TextFile.Close()
            Else
                TextFile = File.CreateText(Path.GetFullPath("./logu.txt"))
                TextFile.Close()
                '続けてLogファイルに書き込む
                TextFile = File.AppendText(Path.GetFullPath("./logu.txt"))
                TextFile.WriteLine(Date.Now.ToString() & "[履歴画面]")
                TextFile.WriteLine(ex.Message)
                TextFile.Close()
            End If
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "メッセージ")
        End Try
        Cursor.Current() = Cursors.Arrow
    End Sub

    ''' <summary>
    ''' Menu entry for deleting. Its body matches Button2_Click step for step: password gate,
    ''' confirmation, per-item DELETE, reload and disabling of the delete controls.
    ''' </summary>
    Private Sub 削除DToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 削除DToolStripMenuItem.Click
        ''削除ボタン
        '[パス５表示]
        If strOpenPassIn5Visible = Nothing Or strOpenPassIn5Visible = "非表示" Then
        Else
            If Not strOpenPassword2 = Nothing Then ''ACCESS側が設定されている時
                Dim frm As New frmPassOpen2
                frm.ShowDialog()
                If intOpen2Check = 2 Then ''認証されなかった場合
                    Exit Sub
                End If
            End If
        End If
        Cursor.Current() = Cursors.WaitCursor
        Dim intCount As Integer
        Try
            Dim strMessageReturn As String
            Dim intCount2 As Integer
            If ListView1.SelectedItems.Count = 1 Then
                strMessageReturn = MsgBox("1個のレコードを削除してもよろしいですか？", MsgBoxStyle.YesNo, "メッセージ")
            Else
                strMessageReturn = MsgBox("これらの" & ListView1.SelectedItems.Count & "個のレコードを削除してもよろしいですか？", MsgBoxStyle.YesNo, "メッセージ")
            End If
            If strMessageReturn = MsgBoxResult.Yes Then ''はい
            ElseIf strMessageReturn = MsgBoxResult.No Then ''いいえ
                Exit Sub
            End If

            oleCn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;" & _
                            "Data Source=" & AccessPath & ";" & _
                            "Persist Security Info=False;" & _
                            "Jet OLEDB:Database Password=<DB_PASSWORD>"
            oleCn.Open()

            For intCount2 = 1 To ListView1.SelectedItems.Count '' 選択されている以上の指定はさせない
                '[ＩＤを指定して削除する]
                oleCmd = New OleDbCommand("DELETE FROM RECORD " & _
                            " WHERE ID=?", oleCn)
                ' The ID again comes from the hidden SubItems(5) text and is passed positionally
                ' to the ? placeholder.
                oleCmd.Parameters.AddWithValue("@ID", CInt(ListView1.SelectedItems(intCount2 - 1).SubItems(5).Text))
                oleCmd.ExecuteNonQuery()
            Next
            oleCn.Close()

            '' 　ListViewの全項目を削除して再表示
            ListView1.Items.Clear()
            oleCn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;" & _
                            "Data Source=" & AccessPath & ";" & _
                            "Persist Security Info=False;" & _
                            "Jet OLEDB:Database Password=<DB_PASSWORD>"
            ' The reload must keep the same subitem order as the Load handler, or SubItems(5)
            ' would no longer hold the ID.
            oleCn.Open()
            ''[全データを降順で表示]
            oleCmd = New OleDb.OleDbCommand("SELECT * FROM RECORD ORDER BY ID DESC", oleCn)
            oleReader = oleCmd.ExecuteReader()
            Do Until Not oleReader.Read()
                Dim tmpBangou As Integer ''パスワード伏せる用ダミー
                ''リストビューのアイテム（行）を表現するオブジェクト
                Dim item As New ListViewItem
                item.Text = oleReader.GetString(0)
                If Not oleReader.IsDBNull(1) Then
                    item.SubItems.Add(oleReader.GetString(1))
                Else
                    item.SubItems.Add("")
                End If
                '[パス1表示]
                If Not oleReader.IsDBNull(2) Then
                    If oleReader.GetString(5) = "0" Then ''編集可のときパスワードは伏せる
                        Dim strBangou As String = Nothing
                        For tmpBangou = 0 To oleReader.GetString(2).Length - 1
                            strBangou = strBangou & "*"
                        Next
                        item.SubItems.Add(strBangou)
                    Else   ''ロックの時、パスワードは表示
                        item.SubItems.Add(oleReader.GetString(2))
                    End If
                Else
                    item.SubItems.Add("")
                End If

                '[パス2表示]
                If Not oleReader.IsDBNull(3) Then
                    If oleReader.GetString(5) = "0" Then ''編集可のときパスワードは伏せる
                        Dim strBangou As String = Nothing
                        For tmpBangou = 0 To oleReader.GetString(3).Length - 1
                            strBangou = strBangou & "*"
                        Next
                        item.SubItems.Add(strBangou)
                    Else   ''ロックの時、パスワードは表示
                        item.SubItems.Add(oleReader.GetString(3))
                    End If
                Else
                    item.SubItems.Add("")
                End If
                item.SubItems.Add(oleReader.GetString(4))
                item.SubItems.Add(oleReader.GetInt32(6))
                If oleReader.GetString(5) = "1" Then ''固定された行は色をつける
                    item.ForeColor = Color.Red
                End If
                item.ToolTipText = oleReader.GetString(0)

                ListView1.Items.Add(item)

                intCount = intCount + 1
            Loop
            oleCn.Close()
            '[ログイン回数表示]
            Me.Label2.Text = intCount
            ' The cleared selection after a reload means both delete controls start disabled
            ' again.
            Button2.Enabled = False ''行がからの場合、削除ボタンを押せないように
            削除DToolStripMenuItem.Enabled = False ''row(index)を呼ぶ場合に先に死ぬため

        Catch ex As Exception
            ''失敗したら
            '[フォルダが存在するか]
            oleCn.Close()
            ' The exception message goes to logu.txt in the working directory, and the file is
            ' created first when it does not exist yet.
            If File.Exists(Path.GetFullPath("./logu.txt")) = True Then
                TextFile = File.AppendText(Path.GetFullPath("./logu.txt"))
                TextFile.WriteLine(Date.Now.ToString() & "[履歴画面]")
                TextFile.WriteLine(ex.Message)
                TextFile.Close()
            Else
                TextFile = File.CreateText(Path.GetFullPath("./logu.txt"))
                TextFile.Close()
                '続けてLogファイルに書き込む
                TextFile = File.AppendText(Path.GetFullPath("./logu.txt"))
                TextFile.WriteLine(Date.Now.ToString() & "[履歴画面]")
                TextFile.WriteLine(ex.Message)
                TextFile.Close()
            End If
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "メッセージ")
        End Try
        ' Restores the normal cursor after the delete and reload, whether they finished or the
        ' error was logged.
        Cursor.Current() = Cursors.Arrow
    End Sub
End Class
