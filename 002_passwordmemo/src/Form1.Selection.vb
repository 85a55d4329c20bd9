' Keeps the form's toolbar buttons, menu items, context-menu items and action buttons in step with
' which of three list views is in use and what is selected in it. It also restores each list's
' column widths after the user drags a header. Each list's selection handler copies sub-item 10 of
' a lone selected row into that tab's rich text box. It then enables or disables the copy commands
' from that row's sub-items and from the strOpenCbIdEnabled and strOpenCbPassEnabled settings. The
' tab-change handler repeats these rules for the newly shown list, because the shared controls
' still hold the previous tab's state. The remaining click handlers may first show a gate dialog,
' then open a modal dialog, chosen by the current tab where each list has its own.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' For ListView1 there are three cases. Nothing selected clears the text and disables
    ''' everything. Several rows give empty text, a URL button enabled from any row, and no
    ''' single-row copy commands. One row shows its sub-item 10 and sets the copy commands from
    ''' sub-item 6 and the settings. The shared enabling at the end runs only for the last two
    ''' cases.
    ''' </summary>
    Private Sub ListView1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged

        ' The old selection is let go before the text is replaced (Mono paints it against the new text).
        RichTextBox1.SelectionLength = 0

        'URLボタン・コピー制御
        Dim intCheck6 As Integer
        ' With nothing selected, every command that acts on a row is switched off here, and the
        ' early exit below stops the later block from turning the shared ones back on.
        If ListView1.SelectedItems.Count = 0 Then
            RichTextBox1.Text = vbNullString
            Button1.Enabled = False
            MenuItem13.Enabled = False
            MenuItem14.Enabled = False
            ToolStripButton4.Enabled = False
            ToolStripButton5.Enabled = False
            ToolStripButton9.Enabled = False
            ToolStripButton10.Enabled = False
            ToolStripButton11.Enabled = False
            '右クリックメニュー制御
            変更UToolStripMenuItem.Enabled = False
            削除DToolStripMenuItem.Enabled = False
            コピーログイン画面のURLLToolStripMenuItem.Enabled = False
            コピーIDIToolStripMenuItem.Enabled = False
            コピーパスワードPToolStripMenuItem.Enabled = False
            コピーToolStripMenuItem.Enabled = False
            すべて選択AToolStripMenuItem.Enabled = False
        ElseIf ListView1.SelectedItems.Count > 1 Then
            ' Several rows have no single note to show, so the text box is cleared and the
            ' row-specific copy items stay off.
            RichTextBox1.Text = vbNullString
            'URLボタン・コピー制御
            Do Until ListView1.SelectedItems.Count = intCheck6
                If ListView1.SelectedItems(intCheck6).SubItems(6).Text <> vbNullString Then
                    Button1.Enabled = True
                End If
                intCheck6 = intCheck6 + 1
            Loop
            ToolStripButton9.Enabled = False
            ToolStripButton10.Enabled = False
            ToolStripButton11.Enabled = False
            コピーログイン画面のURLLToolStripMenuItem.Enabled = False
            コピーIDIToolStripMenuItem.Enabled = False
            コピーパスワードPToolStripMenuItem.Enabled = False
        Else
            ' For a single selection, sub-item 10 fills the text box, and whether sub-item 6 is
            ' non-empty decides Button1, ToolStripButton9 and the matching context-menu item
            ' together.
            RichTextBox1.Text = ListView1.SelectedItems(0).SubItems(10).Text
            'URLボタン・コピー制御
            If ListView1.SelectedItems(0).SubItems(6).Text <> vbNullString Then
                Button1.Enabled = True
                ToolStripButton9.Enabled = True
                コピーログイン画面のURLLToolStripMenuItem.Enabled = True
            Else
                Button1.Enabled = False
                ToolStripButton9.Enabled = False
                コピーログイン画面のURLLToolStripMenuItem.Enabled = False
            End If

            ' An unset setting counts the same as "有効", so ID copying is on unless some other
            ' value is stored; passwords below follow the same rule.
            If strOpenCbIdEnabled = vbNullString Or strOpenCbIdEnabled = "有効" Then
                ToolStripButton10.Enabled = True
                コピーIDIToolStripMenuItem.Enabled = True
            Else
                ToolStripButton10.Enabled = False
                コピーIDIToolStripMenuItem.Enabled = False
            End If

            If strOpenCbPassEnabled = vbNullString Or strOpenCbPassEnabled = "有効" Then
                ToolStripButton11.Enabled = True
                コピーパスワードPToolStripMenuItem.Enabled = True
            Else
                ToolStripButton11.Enabled = False
                コピーパスワードPToolStripMenuItem.Enabled = False
            End If
        End If
        ' Leaves the handler when nothing is selected, so the shared commands switched off above
        ' stay off.
        If ListView1.SelectedItems.Count = 0 Then Exit Sub
        MenuItem13.Enabled = True
        MenuItem14.Enabled = True
        ToolStripButton4.Enabled = True
        ToolStripButton5.Enabled = True

        '右クリックメニュー制御
        変更UToolStripMenuItem.Enabled = True
        削除DToolStripMenuItem.Enabled = True
        コピーToolStripMenuItem.Enabled = False
        ' TextLength is an Integer, so comparing it with Nothing compares it with 0. Select-all is
        ' offered only when the box holds at least one character, and copy stays off because
        ' SelectionLength was set to 0 at the top.
        If RichTextBox1.TextLength = Nothing Then
            すべて選択AToolStripMenuItem.Enabled = False
        Else
            すべて選択AToolStripMenuItem.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Puts ListView2's columns back to a fixed layout after a drag; columns 3, 4 and 7 to 12 stay
    ''' at width 0, so hidden. Example: dragging column 6 to 500 raises ColumnWidthChanging, which
    ''' sets intCheck4 to 1, and this handler then sets the width back to 850.
    ''' </summary>
    Private Sub ListView2_ColumnWidthChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnWidthChangedEventArgs) Handles ListView2.ColumnWidthChanged
        ' intCheck4 is set to 1 by the Changing handlers and cleared at the end of the reset. Each
        ' width is written only when it differs, so the handler changes nothing once the layout
        ' already matches.
        If intCheck4 = 1 Then
            If ListView2.Columns(0).Width <> 30 Then ListView2.Columns(0).Width = 30
            If ListView2.Columns(1).Width <> 110 Then ListView2.Columns(1).Width = 110
            If ListView2.Columns(2).Width <> 170 Then ListView2.Columns(2).Width = 170
            If ListView2.Columns(3).Width <> 0 Then ListView2.Columns(3).Width = 0
            If ListView2.Columns(4).Width <> 0 Then ListView2.Columns(4).Width = 0
            If ListView2.Columns(5).Width <> 120 Then ListView2.Columns(5).Width = 120
            If ListView2.Columns(6).Width <> 850 Then ListView2.Columns(6).Width = 850
            If ListView2.Columns(7).Width <> 0 Then ListView2.Columns(7).Width = 0
            If ListView2.Columns(8).Width <> 0 Then ListView2.Columns(8).Width = 0
            If ListView2.Columns(9).Width <> 0 Then ListView2.Columns(9).Width = 0
            If ListView2.Columns(10).Width <> 0 Then ListView2.Columns(10).Width = 0
            If ListView2.Columns(11).Width <> 0 Then ListView2.Columns(11).Width = 0
            If ListView2.Columns(12).Width <> 0 Then ListView2.Columns(12).Width = 0
            intCheck4 = 0
        End If
    End Sub

    ''' <summary>
    ''' Marks a width change in progress so the following ColumnWidthChanged restores the layout;
    ''' the ListView3 handlers use this same intCheck4 field.
    ''' </summary>
    Private Sub ListView2_ColumnWidthChanging(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnWidthChangingEventArgs) Handles ListView2.ColumnWidthChanging
        intCheck4 = 1
    End Sub

    ''' <summary>
    ''' Simpler than ListView1. Button2 and the update commands follow any non-empty selection,
    ''' ToolStripButton9 and its context item need exactly one row, and ID and password copy stay
    ''' off for this list whatever is selected.
    ''' </summary>
    Private Sub ListView2_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView2.SelectedIndexChanged
        RichTextBox2.SelectionLength = 0
        If ListView2.SelectedItems.Count = 0 Then
            RichTextBox2.Text = vbNullString
            Button2.Enabled = False
            MenuItem13.Enabled = False
            MenuItem14.Enabled = False
            ToolStripButton4.Enabled = False
            ToolStripButton5.Enabled = False
            ToolStripButton9.Enabled = False
            ToolStripButton10.Enabled = False
            ToolStripButton11.Enabled = False
            '右クリックメニュー制御
            変更UToolStripMenuItem.Enabled = False
            削除DToolStripMenuItem.Enabled = False
            コピーログイン画面のURLLToolStripMenuItem.Enabled = False
            コピーIDIToolStripMenuItem.Enabled = False
            コピーパスワードPToolStripMenuItem.Enabled = False
            コピーToolStripMenuItem.Enabled = False
            すべて選択AToolStripMenuItem.Enabled = False
        Else
            ' Only a lone selection has a single sub-item 10 to show. With two or more rows the
            ' box is emptied, which also keeps select-all off below.
            If ListView2.SelectedItems.Count = 1 Then
                RichTextBox2.Text = ListView2.SelectedItems(0).SubItems(10).Text
                ToolStripButton9.Enabled = True
                コピーログイン画面のURLLToolStripMenuItem.Enabled = True
            Else
                RichTextBox2.Text = vbNullString
                ToolStripButton9.Enabled = False
                コピーログイン画面のURLLToolStripMenuItem.Enabled = False
            End If
            'URLボタン・コピー制御
            Button2.Enabled = True
            ToolStripButton10.Enabled = False
            ToolStripButton11.Enabled = False
            コピーIDIToolStripMenuItem.Enabled = False
            コピーパスワードPToolStripMenuItem.Enabled = False
            MenuItem13.Enabled = True
            MenuItem14.Enabled = True
            ToolStripButton4.Enabled = True
            ToolStripButton5.Enabled = True
            '右クリックメニュー制御
            変更UToolStripMenuItem.Enabled = True
            削除DToolStripMenuItem.Enabled = True
            コピーToolStripMenuItem.Enabled = False
            ' The same 0 test as for ListView1: select-all follows whether the box now holds text.
            If RichTextBox2.TextLength = Nothing Then
                すべて選択AToolStripMenuItem.Enabled = False
            Else
                すべて選択AToolStripMenuItem.Enabled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Restores ListView3's layout after a drag as ListView2's handler does, with two differences:
    ''' columns 3 and 4 follow the strOpenIdVisible and strOpenPassVisible settings, and column 6 is
    ''' hidden here.
    ''' </summary>
    Private Sub ListView3_ColumnWidthChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnWidthChangedEventArgs) Handles ListView3.ColumnWidthChanged
        If intCheck4 = 1 Then
            If ListView3.Columns(0).Width <> 30 Then ListView3.Columns(0).Width = 30
            If ListView3.Columns(1).Width <> 110 Then ListView3.Columns(1).Width = 110
            If ListView3.Columns(2).Width <> 170 Then ListView3.Columns(2).Width = 170
            ' A width of 180 or 0 is kept as it is; any other width is replaced from the setting.
            ' Example: dragging column 3 to 90 gives 180 when strOpenIdVisible is empty or "表示",
            ' and 0 for any other value. A column dragged to exactly 0 stays hidden.
            If ListView3.Columns(3).Width <> 180 And ListView3.Columns(3).Width <> 0 Then
                If strOpenIdVisible = vbNullString Or strOpenIdVisible = "表示" Then
                    ListView3.Columns(3).Width = 180
                Else
                    ListView3.Columns(3).Width = 0
                End If
            End If
            ' The same rule for column 4, driven by strOpenPassVisible.
            If ListView3.Columns(4).Width <> 180 And ListView3.Columns(4).Width <> 0 Then
                If strOpenPassVisible = vbNullString Or strOpenPassVisible = "表示" Then
                    ListView3.Columns(4).Width = 180
                Else
                    ListView3.Columns(4).Width = 0
                End If
            End If
            If ListView3.Columns(5).Width <> 120 Then ListView3.Columns(5).Width = 120
            If ListView3.Columns(6).Width <> 0 Then ListView3.Columns(6).Width = 0
            If ListView3.Columns(7).Width <> 0 Then ListView3.Columns(7).Width = 0
            If ListView3.Columns(8).Width <> 0 Then ListView3.Columns(8).Width = 0
            If ListView3.Columns(9).Width <> 0 Then ListView3.Columns(9).Width = 0
            If ListView3.Columns(10).Width <> 0 Then ListView3.Columns(10).Width = 0
            If ListView3.Columns(11).Width <> 0 Then ListView3.Columns(11).Width = 0
            If ListView3.Columns(12).Width <> 0 Then ListView3.Columns(12).Width = 0
            intCheck4 = 0
        End If
    End Sub

    ''' <summary>
    ''' Sets the flag shared with the ListView2 handlers, so ListView3's next ColumnWidthChanged
    ''' applies its layout.
    ''' </summary>
    Private Sub ListView3_ColumnWidthChanging(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnWidthChangingEventArgs) Handles ListView3.ColumnWidthChanging
        intCheck4 = 1
    End Sub

    ''' <summary>
    ''' ListView3 never enables the URL commands. ID copying needs a single row, the setting and a
    ''' non-empty sub-item 3; password copying needs only a single row and its setting.
    ''' </summary>
    Private Sub ListView3_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView3.SelectedIndexChanged
        RichTextBox3.SelectionLength = 0
        If ListView3.SelectedItems.Count = 0 Then
            RichTextBox3.Text = vbNullString
            MenuItem13.Enabled = False
            MenuItem14.Enabled = False
            ToolStripButton4.Enabled = False
            ToolStripButton5.Enabled = False
            ToolStripButton9.Enabled = False
            ToolStripButton10.Enabled = False
            ToolStripButton11.Enabled = False
            '右クリックメニュー制御
            変更UToolStripMenuItem.Enabled = False
            削除DToolStripMenuItem.Enabled = False
            コピーログイン画面のURLLToolStripMenuItem.Enabled = False
            コピーIDIToolStripMenuItem.Enabled = False
            コピーパスワードPToolStripMenuItem.Enabled = False
            コピーToolStripMenuItem.Enabled = False
            すべて選択AToolStripMenuItem.Enabled = False
        Else
            If ListView3.SelectedItems.Count = 1 Then
                RichTextBox3.Text = ListView3.SelectedItems(0).SubItems(10).Text
                ' Example: with the setting empty, a row whose sub-item 3 is "" leaves ID copy
                ' off, and the same row with sub-item 3 filled turns it on.
                If strOpenCbIdEnabled = vbNullString Or strOpenCbIdEnabled = "有効" Then
                    If ListView3.SelectedItems(0).SubItems(3).Text <> vbNullString Then
                        ToolStripButton10.Enabled = True
                        コピーIDIToolStripMenuItem.Enabled = True
                    Else
                        ToolStripButton10.Enabled = False
                        コピーIDIToolStripMenuItem.Enabled = False
                    End If
                Else
                    ToolStripButton10.Enabled = False
                    コピーIDIToolStripMenuItem.Enabled = False
                End If
                If strOpenCbPassEnabled = vbNullString Or strOpenCbPassEnabled = "有効" Then
                    ToolStripButton11.Enabled = True
                    コピーパスワードPToolStripMenuItem.Enabled = True
                Else
                    ToolStripButton11.Enabled = False
                    コピーパスワードPToolStripMenuItem.Enabled = False
                End If
            Else
                ' With several rows selected there is no text and no copy command, but the update
                ' and delete commands below are still enabled.
                RichTextBox3.Text = vbNullString
                ToolStripButton10.Enabled = False
                ToolStripButton11.Enabled = False
                コピーIDIToolStripMenuItem.Enabled = False
                コピーパスワードPToolStripMenuItem.Enabled = False
            End If
            'URLボタン・コピー制御
            ToolStripButton9.Enabled = False
            コピーログイン画面のURLLToolStripMenuItem.Enabled = False
            MenuItem13.Enabled = True
            MenuItem14.Enabled = True
            ToolStripButton4.Enabled = True
            ToolStripButton5.Enabled = True
            '右クリックメニュー制御
            変更UToolStripMenuItem.Enabled = True
            削除DToolStripMenuItem.Enabled = True
            コピーToolStripMenuItem.Enabled = False
            If RichTextBox3.TextLength = Nothing Then
                すべて選択AToolStripMenuItem.Enabled = False
            Else
                すべて選択AToolStripMenuItem.Enabled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Switching tabs leaves the shared menus and toolbar as the previous tab set them, so each
    ''' branch recomputes them from the newly shown list's selection. An index other than 0, 1 or 2
    ''' changes only the two context-menu items at the end.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        If TabControl1.SelectedIndex = 0 Then
            ' Val takes the leading number of the label text and returns 0 for empty or
            ' non-numeric text. So "0" or "" disables these commands, and "12" enables them.
            If Val(Label2.Text) = 0 Then
                MenuItem8.Enabled = False
                MenuItem9.Enabled = False
                ToolStripButton1.Enabled = False
                ToolStripButton6.Enabled = False
                印刷ToolStripMenuItem.Enabled = False
                検索SToolStripMenuItem.Enabled = False
            Else
                MenuItem8.Enabled = True
                MenuItem9.Enabled = True
                ToolStripButton1.Enabled = True
                ToolStripButton6.Enabled = True
                印刷ToolStripMenuItem.Enabled = True
                検索SToolStripMenuItem.Enabled = True
            End If
            ' ToolStripButton12 is enabled on tabs 0 and 1 and disabled on tab 2.
            ToolStripButton12.Enabled = True
            ' With nothing selected in ListView1, every row command is switched off; Button1 is
            ' not touched in this branch.
            If ListView1.SelectedItems.Count = 0 Then
                MenuItem13.Enabled = False
                MenuItem14.Enabled = False
                ToolStripButton4.Enabled = False
                ToolStripButton5.Enabled = False
                ToolStripButton9.Enabled = False
                ToolStripButton10.Enabled = False
                ToolStripButton11.Enabled = False
                変更UToolStripMenuItem.Enabled = False
                削除DToolStripMenuItem.Enabled = False
                コピーログイン画面のURLLToolStripMenuItem.Enabled = False
                コピーIDIToolStripMenuItem.Enabled = False
                コピーパスワードPToolStripMenuItem.Enabled = False
            Else
                ' This branch reads only the first selected row and does not check how many rows
                ' are selected.
                MenuItem13.Enabled = True
                MenuItem14.Enabled = True
                ToolStripButton4.Enabled = True
                ToolStripButton5.Enabled = True
                'URLボタン・コピー制御
                If ListView1.SelectedItems(0).SubItems(6).Text <> vbNullString Then
                    Button1.Enabled = True
                    ToolStripButton9.Enabled = True
                    コピーログイン画面のURLLToolStripMenuItem.Enabled = True
                Else
                    Button1.Enabled = False
                    ToolStripButton9.Enabled = False
                    コピーログイン画面のURLLToolStripMenuItem.Enabled = False
                End If
                ' Here the ID and password buttons depend on the settings alone, not on the row.
                If strOpenCbIdEnabled = vbNullString Or strOpenCbIdEnabled = "有効" Then
                    ToolStripButton10.Enabled = True
                Else
                    ToolStripButton10.Enabled = False
                End If
                If strOpenCbPassEnabled = vbNullString Or strOpenCbPassEnabled = "有効" Then
                    ToolStripButton11.Enabled = True
                Else
                    ToolStripButton11.Enabled = False
                End If
                '右クリックメニュー制御
                変更UToolStripMenuItem.Enabled = True
                削除DToolStripMenuItem.Enabled = True
                コピーログイン画面のURLLToolStripMenuItem.Enabled = ToolStripButton9.Enabled
                If strOpenCbIdEnabled = vbNullString Or strOpenCbIdEnabled = "有効" Then
                    コピーIDIToolStripMenuItem.Enabled = True
                Else
                    コピーIDIToolStripMenuItem.Enabled = False
                End If
                If strOpenCbPassEnabled = vbNullString Or strOpenCbPassEnabled = "有効" Then
                    コピーパスワードPToolStripMenuItem.Enabled = True
                Else
                    コピーパスワードPToolStripMenuItem.Enabled = False
                End If
            End If
        ElseIf TabControl1.SelectedIndex = 1 Then
            ' Mono draws no column header for a list laid out while its tab was hidden; EndUpdate lays it out again.
            ListView2.EndUpdate()
            ' Tab 1 uses the same label test, reading Label6.
            If Val(Label6.Text) = 0 Then
                MenuItem8.Enabled = False
                MenuItem9.Enabled = False
                ToolStripButton1.Enabled = False
                ToolStripButton6.Enabled = False
                印刷ToolStripMenuItem.Enabled = False
                検索SToolStripMenuItem.Enabled = False
            Else
                MenuItem8.Enabled = True
                MenuItem9.Enabled = True
                ToolStripButton1.Enabled = True
                ToolStripButton6.Enabled = True
                印刷ToolStripMenuItem.Enabled = True
                検索SToolStripMenuItem.Enabled = True
            End If
            ToolStripButton12.Enabled = True
            If ListView2.SelectedItems.Count = 0 Then
                MenuItem13.Enabled = False
                MenuItem14.Enabled = False
                ToolStripButton4.Enabled = False
                ToolStripButton5.Enabled = False
                ToolStripButton9.Enabled = False
                ToolStripButton10.Enabled = False
                ToolStripButton11.Enabled = False
                変更UToolStripMenuItem.Enabled = False
                削除DToolStripMenuItem.Enabled = False
                コピーログイン画面のURLLToolStripMenuItem.Enabled = False
                コピーIDIToolStripMenuItem.Enabled = False
                コピーパスワードPToolStripMenuItem.Enabled = False
            Else
                ' Here ToolStripButton9 and the URL context item are enabled for any non-empty
                ' selection, whatever the count, while ID and password copy stay off.
                MenuItem13.Enabled = True
                MenuItem14.Enabled = True
                ToolStripButton4.Enabled = True
                ToolStripButton5.Enabled = True
                'URLボタン・コピー制御
                ToolStripButton9.Enabled = True
                ToolStripButton10.Enabled = False
                ToolStripButton11.Enabled = False
                '右クリックメニュー制御
                変更UToolStripMenuItem.Enabled = True
                削除DToolStripMenuItem.Enabled = True
                コピーログイン画面のURLLToolStripMenuItem.Enabled = True
                コピーIDIToolStripMenuItem.Enabled = False
                コピーパスワードPToolStripMenuItem.Enabled = False
            End If
        ElseIf TabControl1.SelectedIndex = 2 Then
            ' The same header re-layout as for ListView2, done for ListView3 on tab 2.
            ListView3.EndUpdate()
            ' Label9 drives tab 2's commands in the same way.
            If Val(Label9.Text) = 0 Then
                MenuItem8.Enabled = False
                MenuItem9.Enabled = False
                ToolStripButton1.Enabled = False
                ToolStripButton6.Enabled = False
                印刷ToolStripMenuItem.Enabled = False
                検索SToolStripMenuItem.Enabled = False
            Else
                MenuItem8.Enabled = True
                MenuItem9.Enabled = True
                ToolStripButton1.Enabled = True
                ToolStripButton6.Enabled = True
                印刷ToolStripMenuItem.Enabled = True
                検索SToolStripMenuItem.Enabled = True
            End If
            ToolStripButton12.Enabled = False
            ' With nothing selected in ListView3, every row command is switched off, as on the
            ' other tabs.
            If ListView3.SelectedItems.Count = 0 Then
                MenuItem13.Enabled = False
                MenuItem14.Enabled = False
                ToolStripButton4.Enabled = False
                ToolStripButton5.Enabled = False
                ToolStripButton9.Enabled = False
                ToolStripButton10.Enabled = False
                ToolStripButton11.Enabled = False
                変更UToolStripMenuItem.Enabled = False
                削除DToolStripMenuItem.Enabled = False
                コピーログイン画面のURLLToolStripMenuItem.Enabled = False
                コピーIDIToolStripMenuItem.Enabled = False
                コピーパスワードPToolStripMenuItem.Enabled = False
            Else
                MenuItem13.Enabled = True
                MenuItem14.Enabled = True
                ToolStripButton4.Enabled = True
                ToolStripButton5.Enabled = True
                'URLボタン・コピー制御
                ToolStripButton9.Enabled = False
                ' ID copy on tab 2 needs both a non-empty sub-item 3 in the first selected row and
                ' the setting, the same rule as the single-row case in ListView3's handler.
                If ListView3.SelectedItems(0).SubItems(3).Text <> vbNullString Then
                    If strOpenCbIdEnabled = vbNullString Or strOpenCbIdEnabled = "有効" Then
                        ToolStripButton10.Enabled = True
                    Else
                        ToolStripButton10.Enabled = False
                    End If
                Else
                    ToolStripButton10.Enabled = False
                End If
                ' Password copy here depends only on the setting.
                If strOpenCbPassEnabled = vbNullString Or strOpenCbPassEnabled = "有効" Then
                    ToolStripButton11.Enabled = True
                Else
                    ToolStripButton11.Enabled = False
                End If
                '右クリックメニュー制御
                変更UToolStripMenuItem.Enabled = True
                削除DToolStripMenuItem.Enabled = True
                コピーログイン画面のURLLToolStripMenuItem.Enabled = False
                ' The context-menu ID item uses the same two tests as ToolStripButton10 above.
                If ListView3.SelectedItems(0).SubItems(3).Text <> vbNullString Then
                    If strOpenCbIdEnabled = vbNullString Or strOpenCbIdEnabled = "有効" Then
                        コピーIDIToolStripMenuItem.Enabled = True
                    Else
                        コピーIDIToolStripMenuItem.Enabled = False
                    End If
                Else
                    コピーIDIToolStripMenuItem.Enabled = False
                End If
                If strOpenCbPassEnabled = vbNullString Or strOpenCbPassEnabled = "有効" Then
                    コピーパスワードPToolStripMenuItem.Enabled = True
                Else
                    コピーパスワードPToolStripMenuItem.Enabled = False
                End If
            End If
        End If
        '右クリックメニュー制御
        コピーToolStripMenuItem.Enabled = False
        すべて選択AToolStripMenuItem.Enabled = False
    End Sub

    ''' <summary>
    ''' All the click handlers below share one gate. When their visibility setting is empty or
    ''' "非表示", the first branch does nothing and the dialog opens. Otherwise, if strOpenPassword2 is
    ''' non-empty, frmPassOpen2 is shown first. This handler is keyed on strOpenPassIn6Visible.
    ''' </summary>
    Private Sub MenuItem9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem9.Click
        ' Example: if strOpenPassIn6Visible holds some other value but strOpenPassword2 is empty,
        ' neither branch shows anything and Form8 opens directly.
        If strOpenPassIn6Visible = vbNullString Or strOpenPassIn6Visible = "非表示" Then
        ElseIf strOpenPassword2 <> vbNullString Then
            Dim frmPassOpen2 As New frmPassOpen2
            frmPassOpen2.ShowDialog()
            ' ShowDialog blocks until frmPassOpen2 closes, so intOpen2Check is read afterwards; a
            ' value of 2 ends the handler without opening Form8.
            If intOpen2Check = 2 Then Exit Sub
        End If
        Dim Form8 As New Form8
        ' Form is set to this instance before ShowDialog, which blocks until Form8 closes.
        Form = Me
        With Form8
            .ShowDialog()
        End With
    End Sub

    ''' <summary>
    ''' The same gate and dialog as ToolStripButton2's handler: both are keyed on
    ''' strOpenPassIn2Visible and open frmKategori.
    ''' </summary>
    Private Sub MenuItem10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem10.Click
        If strOpenPassIn2Visible = vbNullString Or strOpenPassIn2Visible = "非表示" Then
        ElseIf strOpenPassword2 <> vbNullString Then
            Dim frmPassOpen2 As New frmPassOpen2
            frmPassOpen2.ShowDialog()
            If intOpen2Check = 2 Then Exit Sub
        End If
        Dim frmKategori As New frmKategori
        Form = Me
        With frmKategori
            .ShowDialog()
        End With
    End Sub

    ''' <summary>
    ''' Gated on strOpenPassIn1Visible, then opens Form6 modally with Form set to this instance.
    ''' </summary>
    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        If strOpenPassIn1Visible = vbNullString Or strOpenPassIn1Visible = "非表示" Then
        ElseIf strOpenPassword2 <> vbNullString Then
            Dim frmPassOpen2 As New frmPassOpen2
            frmPassOpen2.ShowDialog()
            If intOpen2Check = 2 Then Exit Sub
        End If
        Dim Form6 As New Form6
        Form = Me
        With Form6
            .ShowDialog()
        End With
    End Sub

    ''' <summary>
    ''' Identical to MenuItem10's handler, so the toolbar button and the menu item behave the same.
    ''' </summary>
    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        If strOpenPassIn2Visible = vbNullString Or strOpenPassIn2Visible = "非表示" Then
        ElseIf strOpenPassword2 <> vbNullString Then
            Dim frmPassOpen2 As New frmPassOpen2
            frmPassOpen2.ShowDialog()
            If intOpen2Check = 2 Then Exit Sub
        End If
        Dim frmKategori As New frmKategori
        Form = Me
        With frmKategori
            .ShowDialog()
        End With
    End Sub

    ''' <summary>
    ''' The gate runs before the tab is checked, so one setting, strOpenPassIn3Visible, applies
    ''' whichever tab is active.
    ''' </summary>
    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        If strOpenPassIn3Visible = vbNullString Or strOpenPassIn3Visible = "非表示" Then
        ElseIf strOpenPassword2 <> vbNullString Then
            Dim frmPassOpen2 As New frmPassOpen2
            frmPassOpen2.ShowDialog()
            If intOpen2Check = 2 Then Exit Sub
        End If
        ' Each tab has its own dialog: Form2, frmTouroku2 and frmTouroku3 for tabs 0, 1 and 2. Any
        ' other index opens nothing, even after the gate has been passed.
        If TabControl1.SelectedIndex = 0 Then
            Dim Form2 As New Form2
            Form = Me
            With Form2
                .ShowDialog()
            End With
        ElseIf TabControl1.SelectedIndex = 1 Then
            Dim frmTouroku2 As New frmTouroku2
            Form = Me
            With frmTouroku2
                .ShowDialog()
            End With
        ElseIf TabControl1.SelectedIndex = 2 Then
            Dim frmTouroku3 As New frmTouroku3
            Form = Me
            With frmTouroku3
                .ShowDialog()
            End With
        End If
    End Sub

    ''' <summary>
    ''' Gated on strOpenPassIn4Visible, then opens a dialog chosen by tab, as ToolStripButton3 does.
    ''' </summary>
    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        If strOpenPassIn4Visible = vbNullString Or strOpenPassIn4Visible = "非表示" Then
        ElseIf strOpenPassword2 <> vbNullString Then
            Dim frmPassOpen2 As New frmPassOpen2
            frmPassOpen2.ShowDialog()
            If intOpen2Check = 2 Then Exit Sub
        End If
        ' Form4, frmUpdate2 and frmUpdate3 match tabs 0, 1 and 2, and Form is set to this instance
        ' before each opens.
        If TabControl1.SelectedIndex = 0 Then
            Dim Form4 As New Form4
            Form = Me
            With Form4
                .ShowDialog()
            End With
        ElseIf TabControl1.SelectedIndex = 1 Then
            Dim frmUpdate2 As New frmUpdate2
            Form = Me
            With frmUpdate2
                .ShowDialog()
            End With
        ElseIf TabControl1.SelectedIndex = 2 Then
            Dim frmUpdate3 As New frmUpdate3
            Form = Me
            With frmUpdate3
                .ShowDialog()
            End With
        End If
    End Sub

End Class
