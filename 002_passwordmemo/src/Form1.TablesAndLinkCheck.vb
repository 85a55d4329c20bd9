' Upgrades the Access database schema in place and checks the link column of the list on the
' selected tab, with a comparer for sorting those lists. TableMake opens the shared oleCn
' connection, runs a fixed series of DDL statements, each guarded so that one already applied does
' not stop the rest, and then closes the connection. The link check starts from ToolStripButton12,
' which sizes the progress bar from the visible list and starts BackgroundWorker1. DoWork only
' reports progress, so the whole per-row loop runs in the ProgressChanged handler. Rows whose
' request fails in one of the recognised ways are painted red; every other row is removed, and the
' tab's count label is decremented to match.
Imports System.Data.OleDb
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declared WithEvents so the Handles clauses below can bind the worker's events.
    ''' </summary>
    Friend WithEvents ToolStripProgressBar1 As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker

    Private Sub TableMake()
        ' Uses the Jet 4.0 provider on the file at AccessPath. If Open fails, for example on a
        ' wrong database password, nothing in this method catches it, so the exception goes to the
        ' caller.
        oleCn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + AccessPath & ";Persist Security Info=False;Jet OLEDB:Database Password=DB_PASSWORD_PLACEHOLDER"
        oleCn.Open()

        ' Each statement has its own Try with an empty Catch. A statement fails on a database that
        ' already has that column or table, and it is then skipped, so running the method again on
        ' an upgraded file leaves it as it was. The three groups together give ENVIRONMENT the
        ' columns PASS2 to PASS25.
        oleCmd = New OleDbCommand("ALTER TABLE ENVIRONMENT ADD PASS2 STRING,PASS3 STRING,PASS4 STRING,PASS5 STRING,PASS6 STRING", oleCn)
        Try
            oleCmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        oleCmd = New OleDbCommand("ALTER TABLE ENVIRONMENT ADD PASS7 STRING,PASS8 STRING,PASS9 STRING,PASS10 STRING,PASS11 STRING,PASS12 STRING,PASS13 STRING,PASS14 STRING,PASS15 STRING,PASS16 STRING,PASS17 STRING,PASS18 STRING,PASS19 STRING,PASS20 STRING", oleCn)
        Try
            oleCmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        oleCmd = New OleDbCommand("ALTER TABLE ENVIRONMENT ADD PASS21 STRING,PASS22 STRING,PASS23 STRING,PASS24 STRING,PASS25 STRING", oleCn)
        Try
            oleCmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        ' PPP2 and PPP3 share one layout, with HOSUTO4 as MEMO, the same type PPP's HOSUTO4 is
        ' converted to just below.
        oleCmd = New OleDbCommand("CREATE TABLE PPP2 (ID AUTOINCREMENT,HOSUTO STRING,HOSUTO2 STRING,HOSUTO3 STRING,HOSUTO4 MEMO,HOSUTO5 STRING,HOSUTO6 STRING,HOSUTO7 STRING,HOSUTO8 STRING,HOSUTO9 STRING,HOSUTO10 STRING,HOSUTO11 STRING,HOSUTO12 STRING)", oleCn)
        Try
            oleCmd.ExecuteNonQuery()
        Catch ex As Exception

        End Try
        oleCmd = New OleDbCommand("CREATE TABLE PPP3 (ID AUTOINCREMENT,HOSUTO STRING,HOSUTO2 STRING,HOSUTO3 STRING,HOSUTO4 MEMO,HOSUTO5 STRING,HOSUTO6 STRING,HOSUTO7 STRING,HOSUTO8 STRING,HOSUTO9 STRING,HOSUTO10 STRING,HOSUTO11 STRING,HOSUTO12 STRING)", oleCn)
        Try
            oleCmd.ExecuteNonQuery()
        Catch ex As Exception

        End Try
        oleCmd = New OleDbCommand("ALTER TABLE PPP ALTER COLUMN HOSUTO4 MEMO", oleCn)
        Try
            oleCmd.ExecuteNonQuery()
        Catch ex As Exception

        End Try
        ' KKK2 and KKK3 get the two columns that KKK has once KATEGORINO is added further down.
        oleCmd = New OleDbCommand("CREATE TABLE KKK2 (KATEGORI STRING,KATEGORINO STRING)", oleCn)
        Try
            oleCmd.ExecuteNonQuery()
        Catch ex As Exception

        End Try
        oleCmd = New OleDbCommand("CREATE TABLE KKK3 (KATEGORI STRING,KATEGORINO STRING)", oleCn)
        Try
            oleCmd.ExecuteNonQuery()


        Catch ex As Exception

        End Try
        oleCmd = New OleDbCommand("CREATE TABLE RECORD (HOSUTO STRING,HOSUTO2 STRING,HOSUTO3 STRING,HOSUTO4 STRING,HOSUTO5 STRING,HOSUTO6 STRING,ID AUTOINCREMENT)", oleCn)
        Try
            oleCmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        ' Each PPP column is added in its own statement, so one that already exists does not block
        ' the others.
        oleCmd = New OleDbCommand("ALTER TABLE PPP ADD HOSUTO8 STRING", oleCn)
        Try
            oleCmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        oleCmd = New OleDbCommand("ALTER TABLE PPP ADD HOSUTO9 STRING", oleCn)
        Try
            oleCmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        oleCmd = New OleDbCommand("ALTER TABLE PPP ADD HOSUTO10 STRING", oleCn)
        Try
            oleCmd.ExecuteNonQuery()
        Catch ex As Exception

        End Try
        oleCmd = New OleDbCommand("ALTER TABLE PPP ADD HOSUTO11 STRING", oleCn)
        Try
            oleCmd.ExecuteNonQuery()
        Catch ex As Exception

        End Try
        oleCmd = New OleDbCommand("ALTER TABLE PPP ADD HOSUTO12 STRING", oleCn)
        Try
            oleCmd.ExecuteNonQuery()
            ' This UPDATE sits in the same Try after the ADD, so it runs only when the column was
            ' just created. Existing PPP rows get '1001' once, and on later runs, where the ADD
            ' fails, stored values are left alone.
            oleCmd = New OleDbCommand("UPDATE PPP SET HOSUTO12='1001'", oleCn)
            oleCmd.ExecuteNonQuery()
        Catch ex As Exception

        End Try
        oleCmd = New OleDbCommand("ALTER TABLE KKK ADD KATEGORINO STRING", oleCn)
        Try
            oleCmd.ExecuteNonQuery()
            ' Same pattern as PPP: the '1001' default is written only on the run that adds
            ' KATEGORINO.
            oleCmd = New OleDbCommand("UPDATE KKK SET KATEGORINO='1001'", oleCn)
            oleCmd.ExecuteNonQuery()
        Catch ex As Exception

        End Try
        oleCmd = New OleDbCommand("CREATE TABLE AUTOANABOUT (CODE1 STRING,CODE2 STRING,CODE3 STRING,CODE4 STRING,CODE5 STRING,CODE6 STRING,CODE7 STRING,CODE8 STRING,CODE9 STRING,CODE10 STRING,CODE11 STRING,CODE12 STRING,CODE13 STRING,CODE14 STRING,CODE15 STRING,CODE16 STRING,CODE17 STRING,CODE18 STRING,CODE19 STRING,CODE20 STRING,CODE21 STRING,CODE22 STRING,CODE23 STRING,CODE24 STRING,CODE25 STRING,CODE26 STRING,CODE27 STRING,CODE28 STRING,CODE29 STRING,CODE30 STRING,CODE31 STRING,CODE32 STRING,CODE33 STRING,CODE34 STRING,CODE35 STRING,CODE36 STRING,CODE37 STRING,CODE38 STRING,CODE39 STRING,CODE40 STRING,CODE41 STRING)", oleCn)
        Try
            oleCmd.ExecuteNonQuery()
            ' The seed row is inserted only when the CREATE succeeds, so AUTOANABOUT gets its
            ' CODE41 = '1' row once and is not given a second row later.
            oleCmd = New OleDbCommand("INSERT INTO AUTOANABOUT(CODE41) VALUES('1')", oleCn)
            oleCmd.ExecuteNonQuery()
        Catch ex As Exception

        End Try
        oleCmd = New OleDbCommand("ALTER TABLE SSS ADD HOSUTO6 STRING", oleCn)
        Try
            oleCmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        ' Every DDL failure is swallowed, so this Close is reached whenever Open succeeded.
        oleCn.Close()
    End Sub

    Private Sub ToolStripButton12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton12.Click
        ' On tab 2, Maximum keeps its value from the previous run.
        If TabControl1.SelectedIndex = 0 Then
            ' The listed items set the loop length; the count label also counts unlisted rows.
            ToolStripProgressBar1.Maximum = ListView1.Items.Count
        ElseIf TabControl1.SelectedIndex = 1 Then
            ToolStripProgressBar1.Maximum = ListView2.Items.Count
        ElseIf TabControl1.SelectedIndex = 2 Then
        End If

        ToolStripProgressBar1.Value = 0
        ' RunWorkerAsync throws InvalidOperationException if the worker is still busy from an
        ' earlier click.
        BackgroundWorker1.RunWorkerAsync()


    End Sub

    Private Sub BackgroundWorker1_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        ' ReportProgress requires WorkerReportsProgress to be True on the worker, or it throws.
        BackgroundWorker1.ReportProgress(1)
    End Sub

    Private Sub BackgroundWorker1_ProgressChanged(ByVal sender As System.Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles BackgroundWorker1.ProgressChanged
        ' ProgressChanged is raised on the thread that started the worker, so the loop below can
        ' touch the ListViews and labels directly, and the form stays busy until the check
        ' finishes.
        Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Try
            Dim count As Integer = ToolStripProgressBar1.Maximum
            ' Walking from the last index down means removing row i never shifts the rows still to
            ' be visited.
            For i As Integer = ToolStripProgressBar1.Maximum - 1 To 0 Step -1
                Dim ddtext As String
                If TabControl1.SelectedIndex = 0 Then
                    ddtext = ListView1.Items(i).SubItems(6).Text
                ElseIf TabControl1.SelectedIndex = 1 Then
                    ddtext = ListView2.Items(i).SubItems(6).Text
                ElseIf TabControl1.SelectedIndex = 2 Then

                End If
                Try
                    ' In VB a string compared with Nothing treats Nothing as "", so an empty cell
                    ' skips both the prefix step and the request.
                    If ddtext <> Nothing Then
                        If Not ddtext.Substring(0, 7) = "http://" And Not ddtext.Substring(0, 8) = "https://" Then
                            ddtext = "http://" & ddtext
                        End If
                    End If
                Catch ex As Exception
                    ddtext = "http://" & ddtext
                End Try

                Dim Web As System.Net.HttpWebRequest
                Dim Response As System.Net.HttpWebResponse = Nothing
                Try
                    If ddtext <> Nothing Then
                        Web = CType(System.Net.WebRequest.Create(ddtext), System.Net.HttpWebRequest)
                        ' For an HTTP error status, GetResponse throws a WebException, so only a
                        ' successful response reaches the removal below.
                        Response = CType(Web.GetResponse(), System.Net.HttpWebResponse)
                    End If
                    ' This line is also reached for an empty cell, so rows with no link are
                    ' removed like working ones.
                    If TabControl1.SelectedIndex = 0 Then
                        ListView1.Items(i).Remove()
                        Label2.Text = Val(Label2.Text) - 1

                    ElseIf TabControl1.SelectedIndex = 1 Then
                        ListView2.Items(i).Remove()
                        Label6.Text = Val(Label6.Text) - 1

                    ElseIf TabControl1.SelectedIndex = 2 Then
                    End If
                Catch ex As UriFormatException
                    ' An address that is not a valid URI is a broken link too.
                    If TabControl1.SelectedIndex = 0 Then
                        ListView1.Items(i).BackColor = Color.Red
                    ElseIf TabControl1.SelectedIndex = 1 Then
                        ListView2.Items(i).BackColor = Color.Red
                    End If
                Catch ex As System.Net.WebException
                    ' The error's response is closed too, freeing its connection.
                    If ex.Response IsNot Nothing Then ex.Response.Close()
                    ' Only these three failures mark the row red, known by the Japanese message texts
                    ' or by the status; any other WebException removes it like a working link.
                    If ex.Message = "リモート サーバーがエラーを返しました: (404) 見つかりません" Or ex.Message.Contains("リモート名を解決できませんでした") Or ex.Message.Contains("リモート サーバーに接続できません。") _
                            Or ex.Status = System.Net.WebExceptionStatus.NameResolutionFailure Or ex.Status = System.Net.WebExceptionStatus.ConnectFailure _
                            Or (TypeOf ex.Response Is System.Net.HttpWebResponse AndAlso CType(ex.Response, System.Net.HttpWebResponse).StatusCode = System.Net.HttpStatusCode.NotFound) Then
                        If TabControl1.SelectedIndex = 0 Then
                            ListView1.Items(i).BackColor = Color.Red
                        ElseIf TabControl1.SelectedIndex = 1 Then
                            ListView2.Items(i).BackColor = Color.Red
                        ElseIf TabControl1.SelectedIndex = 2 Then
                        End If
                    Else
                        If TabControl1.SelectedIndex = 0 Then
                            ListView1.Items(i).Remove()
                            Label2.Text = Val(Label2.Text) - 1
                        ElseIf TabControl1.SelectedIndex = 1 Then
                            ListView2.Items(i).Remove()
                            Label6.Text = Val(Label6.Text) - 1
                        ElseIf TabControl1.SelectedIndex = 2 Then
                        End If
                    End If
                Finally
                    ' The Finally closes a successful response on every path, releasing its
                    ' connection before the next row.
                    If Response IsNot Nothing Then
                        Response.Close()
                    End If
                End Try


                ' count is the number of rows still to check, shown in the title. Example: with 5
                ' rows, the title shows [4] after the first row.
                count -= 1

                ToolStripProgressBar1.Value += 1
                Me.Text = "パスワードメモ「リンク切れチェック中、しばらくお待ち下さい。[" & count & "]」"

            Next
            ' After the loop, Value equals Maximum, so it is reset to 0 and the normal title
            ' restored.
            ToolStripProgressBar1.Value = 0
            Me.Text = "パスワードメモ"
        Catch ex As Exception
            ' Any failure outside the per-row handlers ends the loop early. It is appended to
            ' logu.txt in the current directory, created first if missing, as a timestamped line
            ' with the screen tag followed by the message.
            If System.IO.File.Exists(System.IO.Path.GetFullPath("./logu.txt")) = True Then
                TextFile = System.IO.File.AppendText(System.IO.Path.GetFullPath("./logu.txt"))
                TextFile.WriteLine(Date.Now.ToString + "[メイン画面]")
                TextFile.WriteLine(ex.Message)
                TextFile.Close()
            Else
                TextFile = System.IO.File.CreateText(System.IO.Path.GetFullPath("./logu.txt"))
                TextFile.Close()
                TextFile = System.IO.File.AppendText(System.IO.Path.GetFullPath("./logu.txt"))
                TextFile.WriteLine(Date.Now.ToString + "[メイン画面]")
                TextFile.WriteLine(ex.Message)
                TextFile.Close()
            End If
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "メッセージ")
        End Try
        ' Reached after both normal completion and a logged failure, so the wait cursor is always
        ' cleared.
        Windows.Forms.Cursor.Current = Cursors.Arrow
    End Sub

    ''' <summary>
    ''' Sorts ListView items by one column, choosing the comparison from the column index: 0 as
    ''' integers, 5 as dates, 1 to 4 and 6 as text. Any other column gives 0 for every pair.
    ''' </summary>
    Public Class ListViewItemComparer
        Implements IComparer

        Private _column As Integer
        Private _order As SortOrder

        Public Sub New(ByVal col As Integer, ByVal strChecked As String)
            _column = col
            ' Only the exact text "昇順" gives ascending; any other string gives descending.
            If strChecked = "昇順" Then
                _order = SortOrder.Ascending
            Else
                _order = SortOrder.Descending
            End If
        End Sub

        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
            Dim itemX, itemY As ListViewItem
            Dim result As Integer = 0
            itemX = CType(x, ListViewItem)
            itemY = CType(y, ListViewItem)
            If _column = 5 Then
                ' DateTime.Parse uses the current culture, and a cell that does not parse throws
                ' FormatException out of the sort.
                result = DateTime.Compare(DateTime.Parse(itemX.SubItems(_column).Text), DateTime.Parse(itemY.SubItems(_column).Text))
            ElseIf _column = 1 Or _column = 2 Or _column = 3 Or _column = 4 Or _column = 6 Then
                ' String.Compare here is culture-sensitive and case-sensitive.
                result = String.Compare(itemX.SubItems(_column).Text, itemY.SubItems(_column).Text)
            ElseIf _column = 0 Then
                ' Numeric rather than text order: "3" against "10" gives 3 - 10 = -7, so 3 sorts
                ' first. A non-numeric cell throws FormatException.
                result = Integer.Parse(itemX.SubItems(_column).Text) - Integer.Parse(itemY.SubItems(_column).Text)
            End If
            ' Descending just negates the result, so -7 becomes 7 and 10 sorts before 3.
            If _order = SortOrder.Descending Then
                result = -result
            ElseIf _order = SortOrder.None Then
                result = 0
            End If
            Return result
        End Function
    End Class
End Class
