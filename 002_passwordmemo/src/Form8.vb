Imports System.Data.OleDb

''' <summary>
''' 検索: lists the records of the selected tab whose name (HOSUTO) or keyword (HOSUTO11)
''' contains the typed word, in that tab's list with its count, in category order.
''' 最新の情報に更新 brings the full list back.
''' </summary>
Public Class Form8
    Inherits System.Windows.Forms.Form
    Friend WithEvents Label1 As Label
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents Button1 As Button
    Friend WithEvents Button2 As Button

    Public Sub New()
        MyBase.New()
        Label1 = New Label With {.Text = "キーワード", .Location = New Point(12, 15), .AutoSize = True}
        TextBox1 = New TextBox With {.Location = New Point(85, 12), .Size = New Size(220, 19)}
        Button1 = New Button With {.Text = "検索", .Location = New Point(149, 44), .Size = New Size(75, 23)}
        Button2 = New Button With {.Text = "閉じる", .Location = New Point(230, 44), .Size = New Size(75, 23)}
        Controls.AddRange(New Control() {Label1, TextBox1, Button1, Button2})
        Me.AcceptButton = Button1
        Me.ClientSize = New Size(320, 80)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.Text = "検索"
    End Sub

    Private Sub Form8_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Opacity = CDbl(Form.ToolStripComboBox3.Text) / 100
        Catch ex As Exception
            WriteLogu("検索画面", ex)
        End Try
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    '検索ボタン
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Try
            ' SelectedIndex picks from three parallel arrays: 0 gives ListView1, Label2 and PPP,
            ' and 2 gives ListView3, Label9 and PPP3. It must therefore be between 0 and 2.
            Dim tab As Integer = Form.TabControl1.SelectedIndex
            Dim list As ListView = New ListView() {Form.ListView1, Form.ListView2, Form.ListView3}(tab)
            Dim label As Label = New Label() {Form.Label2, Form.Label6, Form.Label9}(tab)
            Dim table As String = New String() {"PPP", "PPP2", "PPP3"}(tab)
            ' The list is cleared before the query runs, so if the query throws, the list stays
            ' empty until it is refreshed.
            list.Items.Clear()
            OpenDatabase()
            ' A table name cannot be a parameter, so it comes from the fixed array above. Because
            ' HOSUTO12 holds the category number as text, the order is by string: "10" sorts
            ' before "2".
            oleCmd = New OleDbCommand("SELECT * FROM " & table & " WHERE HOSUTO LIKE ? OR HOSUTO11 LIKE ? ORDER BY HOSUTO12", oleCn)
            ' Wrapping the word in % gives a contains match. An empty word gives "%%", which
            ' matches every row whose name or keyword is not NULL.
            oleCmd.Parameters.AddWithValue("HOSUTO", "%" & TextBox1.Text.Trim & "%")
            oleCmd.Parameters.AddWithValue("HOSUTO11", "%" & TextBox1.Text.Trim & "%")
            oleReader = oleCmd.ExecuteReader()
            Dim count As Integer = 0
            While oleReader.Read()
                ' The same 13 columns as the main list: ID, then ordinals 7, 1, 2, 3, 5, 6, 8, 9, 10, 4, 11, 12.
                Dim item As New ListViewItem(oleReader.GetInt32(0).ToString)
                ' GetString needs each listed column to be text. HOSUTO12 qualifies because Form2
                ' stores it with CStr.
                For Each ordinal As Integer In New Integer() {7, 1, 2, 3, 5, 6, 8, 9, 10, 4, 11, 12}
                    item.SubItems.Add(If(oleReader.IsDBNull(ordinal), "", oleReader.GetString(ordinal)))
                Next
                ' Subitem 2 is ordinal 1, HOSUTO, the record's name.
                item.ToolTipText = item.SubItems(2).Text
                list.Items.Add(item)
                count += 1
            End While
            oleCn.Close()
            ' The label shows the number of matches, not the table total.
            label.Text = CStr(count)
        Catch ex As Exception
            WriteLogu("検索画面", ex)
        End Try
    End Sub
End Class
