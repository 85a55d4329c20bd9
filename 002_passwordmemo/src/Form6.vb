' Builds a printable report for whichever of the three tabs on the main form is active. It uses
' every row of that tab's table when no list item is selected, or only the selected list items
' otherwise. Each source record becomes an element1 row in a new Dataset2, which is bound to
' CrystalReport1 and shown in the viewer. Tab 1 carries no key columns, so KEY1 and KEY2 are
' filled only for tabs 0 and 2. Any failure is appended to logu.txt and shown in a message box,
' and the viewer is resized when the window is maximized.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportSource
Imports System.Data.OleDb
Imports System.IO

Public Class Form6

    Private Sub Form6_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Try

            ' The combo text is a percentage, so "80" gives an opacity of 0.8; non-numeric text
            ' makes CDbl throw and lands in the Catch.
            Me.Opacity = CDbl(Form.ToolStripComboBox3.Text) / 100

            Dim printData As New Dataset2

            Dim intSelected As Integer
            oleCn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & AccessPath & ";Persist Security Info=False;Jet OLEDB:Database Password=<DB_PASSWORD>"
            ' The connection opened here is closed either at the end of the Try or at the start of
            ' the Catch.
            oleCn.Open()

            ' The number of selected items in the list belonging to the active tab decides between
            ' printing the whole table and printing just the selection.
            If Form.TabControl1.SelectedIndex = 0 Then
                intSelected = Form.ListView1.SelectedItems.Count
            ElseIf Form.TabControl1.SelectedIndex = 1 Then
                intSelected = Form.ListView2.SelectedItems.Count
            ElseIf Form.TabControl1.SelectedIndex = 2 Then
                intSelected = Form.ListView3.SelectedItems.Count
            End If

            If intSelected = 0 Then

                If Form.TabControl1.SelectedIndex = 0 Then

                    oleCmd = New OleDbCommand("SELECT * FROM PPP ORDER BY HOSUTO12", oleCn) '（選択しなかったら）

                ElseIf Form.TabControl1.SelectedIndex = 1 Then

                    oleCmd = New OleDbCommand("SELECT * FROM PPP2 ORDER BY HOSUTO12", oleCn) '（選択しなかったら）

                ElseIf Form.TabControl1.SelectedIndex = 2 Then

                    oleCmd = New OleDbCommand("SELECT * FROM PPP3 ORDER BY HOSUTO12", oleCn) '（選択しなかったら）

                End If

                oleReader = oleCmd.ExecuteReader

                Do Until oleReader.Read = False
                    ' Rows whose column 1 is null are skipped, since that column is part of the NO
                    ' text below and GetString would throw on a null.
                    If oleReader.IsDBNull(1) Then
                        Continue Do
                    End If

                    Dim dataRowW As Dataset2.element1Row = printData.element1.NewRow()

                    dataRowW.BeginEdit()

                    ' Tabs 0 and 2 share a column layout with two key columns; tab 1 leaves KEY1
                    ' and KEY2 unset.
                    If Form.TabControl1.SelectedIndex = 0 Or Form.TabControl1.SelectedIndex = 2 Then

                        ' NO joins column 7 and column 1 with Japanese brackets, so "A" and "B"
                        ' give A「B」.
                        dataRowW.NO = oleReader.GetString(7) & "「" & oleReader.GetString(1) & "」"
                        dataRowW.KEY1 = oleReader.GetString(2)
                        dataRowW.KEY2 = oleReader.GetString(3)
                        dataRowW.URL = oleReader.GetString(6)
                        dataRowW.KIJI = oleReader.GetString(5)

                    ElseIf Form.TabControl1.SelectedIndex = 1 Then

                        dataRowW.NO = oleReader.GetString(7) & "「" & oleReader.GetString(1) & "」"
                        dataRowW.URL = oleReader.GetString(6)
                        dataRowW.KIJI = oleReader.GetString(5)

                    End If
                    dataRowW.EndEdit()
                    printData.element1.Rows.Add(dataRowW)
                Loop

                ' The report is bound to the viewer first, and its text objects are then retitled
                ' for the active tab.
                Dim crReport1 As New CrystalReport1
                crReport1.SetDataSource(printData)
                CrystalReportViewer1.ReportSource = crReport1

                If Form.TabControl1.SelectedIndex = 0 Then

                    Dim objText = CType(crReport1.ReportDefinition.ReportObjects("Text17"), CrystalDecisions.CrystalReports.Engine.TextObject)
                    objText.Text = "パスワードメモ 《Webサイト1》"


                ElseIf Form.TabControl1.SelectedIndex = 1 Then

                    ' Tab 1 gets its own title, empties Text13 and Text14 and relabels Text15 as
                    ' URL.
                    Dim objText = CType(crReport1.ReportDefinition.ReportObjects("Text17"), CrystalDecisions.CrystalReports.Engine.TextObject)
                    objText.Text = "パスワードメモ 《Webサイト2》"
                    objText = CType(crReport1.ReportDefinition.ReportObjects("Text13"), CrystalDecisions.CrystalReports.Engine.TextObject)
                    objText.Text = ""
                    objText = CType(crReport1.ReportDefinition.ReportObjects("Text14"), CrystalDecisions.CrystalReports.Engine.TextObject)
                    objText.Text = ""
                    objText = CType(crReport1.ReportDefinition.ReportObjects("Text15"), CrystalDecisions.CrystalReports.Engine.TextObject)
                    objText.Text = "URL"

                ElseIf Form.TabControl1.SelectedIndex = 2 Then

                    ' Tab 2 gets its own title and an empty Text15.
                    Dim objText = CType(crReport1.ReportDefinition.ReportObjects("Text17"), CrystalDecisions.CrystalReports.Engine.TextObject)
                    objText.Text = "パスワードメモ 《その他》"
                    objText = CType(crReport1.ReportDefinition.ReportObjects("Text15"), CrystalDecisions.CrystalReports.Engine.TextObject)
                    objText.Text = ""


                End If


            Else

                If Form.TabControl1.SelectedIndex = 0 Then

                    oleCmd = New OleDbCommand("SELECT * FROM PPP ORDER BY HOSUTO12", oleCn)

                ElseIf Form.TabControl1.SelectedIndex = 1 Then

                    oleCmd = New OleDbCommand("SELECT * FROM PPP2 ORDER BY HOSUTO12", oleCn)

                ElseIf Form.TabControl1.SelectedIndex = 2 Then

                    oleCmd = New OleDbCommand("SELECT * FROM PPP3 ORDER BY HOSUTO12", oleCn)

                End If

                oleReader = oleCmd.ExecuteReader

                ' Defaults to ListView1 for tab 0 and switches for tabs 1 and 2, matching the list
                ' whose selection was counted above.
                Dim lvwSelected As ListView = Form.ListView1
                If Form.TabControl1.SelectedIndex = 1 Then
                    lvwSelected = Form.ListView2
                ElseIf Form.TabControl1.SelectedIndex = 2 Then
                    lvwSelected = Form.ListView3
                End If

                ' Selected items are taken in SelectedItems order, with the index shifted down by
                ' one because that collection is zero-based.
                For index As Integer = 1 To intSelected

                    Dim itmItem As New ListViewItem
                    itmItem = lvwSelected.SelectedItems.Item(index - 1)


                    Dim dataRowW As Dataset2.element1Row = printData.element1.NewRow()

                    dataRowW.BeginEdit()

                    If Form.TabControl1.SelectedIndex = 0 Or Form.TabControl1.SelectedIndex = 2 Then

                        ' Here the fields come from the list item's subitems instead of the
                        ' reader: subitems 1 and 2 form NO, 3 and 4 the keys, 6 the URL and 5
                        ' KIJI.
                        dataRowW.NO = itmItem.SubItems(1).Text & "「" & itmItem.SubItems(2).Text & "」"
                        dataRowW.KEY1 = itmItem.SubItems(3).Text
                        dataRowW.KEY2 = itmItem.SubItems(4).Text
                        dataRowW.URL = itmItem.SubItems(6).Text
                        dataRowW.KIJI = itmItem.SubItems(5).Text

                    ElseIf Form.TabControl1.SelectedIndex = 1 Then

                        dataRowW.NO = itmItem.SubItems(1).Text & "「" & itmItem.SubItems(2).Text & "」"
                        dataRowW.URL = itmItem.SubItems(6).Text
                        dataRowW.KIJI = itmItem.SubItems(5).Text

                    End If
                    dataRowW.EndEdit()
                    printData.element1.Rows.Add(dataRowW)
                Next

                ' In this branch the report's text objects keep their designed text.
                Dim crReport1 As New CrystalReport1
                crReport1.SetDataSource(printData)
                CrystalReportViewer1.ReportSource = crReport1


            End If

            oleCn.Close()

        Catch ex As Exception
            oleCn.Close()
            ' Each error appends a timestamp with the [印刷画面] tag, followed by the message, to
            ' logu.txt in the working directory.
            If File.Exists(Path.GetFullPath("./logu.txt")) Then
                TextFile = File.AppendText(Path.GetFullPath("./logu.txt"))
                TextFile.WriteLine(System.DateTime.Now.ToString & "[印刷画面]")
                TextFile.WriteLine(ex.Message)
                TextFile.Close()
            Else
                ' A missing log is created empty and closed, then reopened for append, so both
                ' branches write the same two lines.
                TextFile = File.CreateText(Path.GetFullPath("./logu.txt"))
                TextFile.Close()
                TextFile = File.AppendText(Path.GetFullPath("./logu.txt"))
                TextFile.WriteLine(System.DateTime.Now.ToString & "[印刷画面]")
                TextFile.WriteLine(ex.Message)
                TextFile.Close()
            End If

            MsgBox(ex.Message, Microsoft.VisualBasic.MsgBoxStyle.Exclamation, "メッセージ")
        End Try
        ' Runs whether or not an error occurred, restoring the cursor set at the start.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Arrow
    End Sub


    Private Sub Form6_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged
        ' When maximized, the viewer fills the window less a 23 by 50 margin, so 1024 by 768 gives
        ' 1001 by 718; otherwise it returns to a fixed 784 by 568.
        If Me.WindowState = FormWindowState.Maximized Then
            Me.CrystalReportViewer1.Size = New Size(Me.Size.Width - 23, Me.Size.Height - 50)
        Else
            Me.CrystalReportViewer1.Size = New Size(784, 568)
        End If
    End Sub
End Class
