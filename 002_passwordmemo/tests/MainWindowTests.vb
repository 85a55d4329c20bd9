Imports System.Reflection

' Main-window commands: sort, copy, link check, auto-login and the tray icon.
<Collection("ui")>
Public Class MainWindowTests
    ''' <summary>
    ''' Calls a non-public instance method, such as OnColumnClick, by name through reflection with
    ''' one event argument, so the event is raised as the control's own input would raise it. If no
    ''' method has that name, GetMethod returns Nothing and the call fails.
    ''' </summary>
    Private Shared Sub Raise(ByVal target As Object, ByVal method As String, ByVal args As EventArgs)
        target.GetType().GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, New Object() {args})
    End Sub

    ''' <summary>
    ''' Checks the condition up to 200 times, 50 ms apart (about ten seconds), pumping messages on
    ''' the UI thread before each check. If the condition never holds, the exception carries the
    ''' collected messages joined with "|".
    ''' </summary>
    Private Shared Sub WaitFor(ByVal done As Func(Of Boolean))
        For i As Integer = 1 To 200
            Dim ok As Boolean = False
            Run(Sub()
                    Application.DoEvents()
                    ok = done()
                End Sub)
            If ok Then Exit Sub
            Threading.Thread.Sleep(50)
        Next
        Throw New TimeoutException(String.Join("|", Messages))
    End Sub

    <Fact>
    Public Sub AColumnClickSortsByThatColumnInTheChosenOrder()
        StartedDatabase()
        For Each name As String In New String() {"b", "c", "a"}
            Sql("INSERT INTO PPP(HOSUTO,HOSUTO5,HOSUTO12) VALUES(?,'2026/01/01','9999')", name)
        Next
        Dim main As Form1 = StartMain()
        Run(Sub()
                ' The rows were inserted as b, c, a, so their IDs are 1, 2 and 3. Sorting column 2
                ' ascending gives a b c, and sorting column 0 descending gives 3 2 1.
                main.ToolStripComboBox1.Text = "昇順"
                Raise(main.ListView1, "OnColumnClick", New ColumnClickEventArgs(2))
                Assert.Equal("a b c", String.Join(" ", main.ListView1.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(2).Text)))
                main.ToolStripComboBox1.Text = "降順"
                Raise(main.ListView1, "OnColumnClick", New ColumnClickEventArgs(0))
                Assert.Equal("3 2 1", String.Join(" ", main.ListView1.Items.Cast(Of ListViewItem).Select(Function(i) i.Text)))
                main.Close()
            End Sub)
    End Sub

    ' A word selected in a note scrolled sideways, then another record: the program goes on running.
    <Fact>
    Public Sub ANoteSelectionDoesNotOutliveTheNextRecordsNote()
        StartedDatabase()
        ' Eighty words make the note long enough to scroll sideways before the address at its end.
        Dim note As String = String.Join(" ", Enumerable.Repeat("word", 80)) & " http://alpha.example/login"
        Sql("INSERT INTO PPP(HOSUTO,HOSUTO4,HOSUTO5,HOSUTO12) VALUES('Alpha',?,'2026/01/01','9999')", note)
        Sql("INSERT INTO PPP(HOSUTO,HOSUTO4,HOSUTO5,HOSUTO12) VALUES('Bravo Shop','ok','2026/01/01','9999')")
        Dim main As Form1 = StartMain()
        Dim errors As New List(Of Exception)
        ' Errors raised while events are handled go to Application.ThreadException, and this
        ' handler collects them for the final check.
        Dim record As Threading.ThreadExceptionEventHandler = Sub(s, e) errors.Add(e.Exception)
        AddHandler Application.ThreadException, record
        Run(Sub()
                main.ListView1.Items(0).Selected = True
                main.RichTextBox1.Select(note.Length - 26, 26)
                main.Refresh()
                main.ListView1.Items(0).Selected = False
                main.ListView1.Items(1).Selected = True
                main.Refresh()
                Application.DoEvents()
                Assert.Equal("ok", main.RichTextBox1.Text)
                main.Close()
            End Sub)
        RemoveHandler Application.ThreadException, record
        Assert.Empty(errors)
    End Sub

    ' Column 0 compares as numbers, 5 as dates and 1 to 4 and 6 as text; other columns keep the order.
    <Fact>
    Public Sub TheComparerReadsEachColumnByItsKind()
        ' Builds a row with seven columns: ID in 0, name in 2 and date in 5, with the rest empty.
        Dim item = Function(id As String, name As String, day As String) New ListViewItem(New String() {id, "", name, "", "", day, ""})
        Dim x As ListViewItem = item("10", "b", "2026/01/02"), y As ListViewItem = item("9", "a", "2026/01/10")
        ' Compared as numbers, 10 is greater than 9, although as text "10" sorts before "9".
        Assert.True(New Form1.ListViewItemComparer(0, "昇順").Compare(x, y) > 0)
        Assert.True(New Form1.ListViewItemComparer(2, "昇順").Compare(x, y) > 0)
        ' 2026/01/02 comes before 2026/01/10, so ascending order gives a negative result and 降順
        ' reverses the sign.
        Assert.True(New Form1.ListViewItemComparer(5, "昇順").Compare(x, y) < 0)
        Assert.True(New Form1.ListViewItemComparer(5, "降順").Compare(x, y) > 0)
        Assert.Equal(0, New Form1.ListViewItemComparer(12, "昇順").Compare(x, y))
    End Sub

    <Fact>
    Public Sub CopyPutsTheIdOnTheClipboardOnlyWhileTheSettingAllowsIt()
        StartedDatabase()
        Sql("INSERT INTO PPP(HOSUTO,HOSUTO2,HOSUTO3,HOSUTO5,HOSUTO6,HOSUTO12) VALUES('Shop','me@example','pw','2026/01/01','http://shop.example/','9999')")
        Dim main As Form1 = StartMain()
        Run(Sub()
                main.ListView1.Items(0).Selected = True
                ' ToolStripButton10 copies the ID and ToolStripButton11 copies the password.
                ' Closing the window empties the clipboard.
                main.ToolStripButton10.PerformClick()
                Assert.Equal("me@example", Clipboard.GetText())
                main.ToolStripButton11.PerformClick()
                Assert.Equal("pw", Clipboard.GetText())
                main.Close()
                Assert.False(Clipboard.ContainsText())
            End Sub)
        ' Setting PASS17 to 無効 disables the ID copy button at the next start.
        Sql("UPDATE ENVIRONMENT SET PASS17='無効' WHERE ID=1")
        main = StartMain()
        Run(Sub()
                main.ListView1.Items(0).Selected = True
                Assert.False(main.ToolStripButton10.Enabled)
                main.Close()
            End Sub)
    End Sub

    ' The link check drops working addresses and marks 404s, unknown names, refused connections and
    ' malformed addresses red; an address without "http://" gets it added. A record without a name
    ' is counted but not listed, and not checked.
    <Fact>
    Public Sub TheLinkCheckKeepsOnlyTheBrokenLinksInRed()
        Dim site As New Site()
        site.Pages("/ok.html") = "<html></html>"
        StartedDatabase()
        ' Port 0 makes the system choose a free port. Stopping the listener then leaves an address
        ' on which connections are refused.
        Dim closed As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        closed.Start()
        Dim refused As String = "http://127.0.0.1:" & CType(closed.LocalEndpoint, Net.IPEndPoint).Port & "/"
        closed.Stop()
        Sql("INSERT INTO PPP(HOSUTO,HOSUTO5,HOSUTO6,HOSUTO12) VALUES(NULL,'2026/01/01','http://unnamed.invalid/','9999')")
        ' Each record's name is its own URL. Two addresses work, one of them without a scheme; the
        ' other four are a 404, a refused connection, an unknown host and a malformed address.
        For Each url As String In New String() {site.Url & "/ok.html", "127.0.0.1:" & site.Port & "/ok.html", site.Url & "/gone.html", refused, "http://no-such-host.invalid/", "http://bad host/"}
            Sql("INSERT INTO PPP(HOSUTO,HOSUTO5,HOSUTO6,HOSUTO12) VALUES(?,'2026/01/01',?,'9999')", url, url)
        Next
        Dim main As Form1 = StartMain()
        Run(Sub() main.ToolStripButton12.PerformClick())
        ' The check runs in the background, so the test waits until the title reads パスワードメモ and
        ' fewer than six rows remain.
        WaitFor(Function() main.Text = "パスワードメモ" AndAlso main.ListView1.Items.Count < 6)
        Run(Sub()
                Assert.Equal(New String() {site.Url & "/gone.html", refused, "http://no-such-host.invalid/", "http://bad host/"}, main.ListView1.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(6).Text).ToArray)
                Assert.All(main.ListView1.Items.Cast(Of ListViewItem), Sub(i) Assert.Equal(Drawing.Color.Red, i.BackColor))
                ' The four broken links plus the unnamed record make 5.
                Assert.Equal("5", main.Label2.Text)
                main.Close()
            End Sub)
        ' A request for ok.html must have reached the site.
        Assert.Contains(site.Received, Function(r) r.StartsWith("GET /ok.html"))
    End Sub

    ' Minimized and answered Yes, the window goes to the tray, whose lists hold the named records.
    <Fact>
    Public Sub MinimizingPutsTheWindowInTheTrayWithTheNamedRecords()
        StartedDatabase()
        ' The record without a name must not appear in the tray lists.
        Sql("INSERT INTO PPP(HOSUTO,HOSUTO5,HOSUTO12) VALUES(NULL,'2026/01/01','9999')")
        Sql("INSERT INTO PPP(HOSUTO,HOSUTO5,HOSUTO12) VALUES('Shop','2026/01/01','9999')")
        Sql("INSERT INTO PPP2(HOSUTO,HOSUTO5,HOSUTO12) VALUES('News','2026/01/01','9999')")
        Dim main As Form1 = StartMain()
        Dim errors As New List(Of Exception)
        Dim record As Threading.ThreadExceptionEventHandler = Sub(s, e) errors.Add(e.Exception)
        AddHandler Application.ThreadException, record
        ' Minimizing asks a question, and it is answered Yes.
        ExpectMessage("Yes")
        Run(Sub() main.WindowState = FormWindowState.Minimized)
        ' Waits until the window is hidden or an error has been recorded, so a failure ends the
        ' wait early.
        WaitFor(Function() Not main.Visible OrElse errors.Count > 0)
        RemoveHandler Application.ThreadException, record
        Assert.Empty(errors)
        Run(Sub()
                Assert.Equal("Shop", String.Join(" ", main.ToolStripComboBox2.Items.Cast(Of Object)))
                Assert.Equal("News", String.Join(" ", main.ToolStripComboBox4.Items.Cast(Of Object)))
                Assert.True(main.NotifyIcon1.Visible)
                main.Close()
            End Sub)
    End Sub

    ' Auto-login fills the login page's fields named by the record and sends the form.
    <Fact>
    Public Sub AutoLoginPostsTheStoredIdAndPasswordUnderTheConfiguredNames()
        Dim site As New Site()
        ' The page has a form with a text field user, a text field other preset to x, a password
        ' field pw and a submit button go.
        site.Pages("/login") = "<html><body><form action=""/session"" method=""post""><input type=""text"" name=""user""><input type=""text"" name=""other"" value=""x""><input type=""password"" name=""pw""><input type=""submit"" name=""go"" value=""Login""></form></body></html>"
        site.Pages("/session") = "<html>ok</html>"
        StartedDatabase()
        ' HOSUTO8 and HOSUTO9 name the page fields that receive the stored ID and password.
        Sql("INSERT INTO PPP(HOSUTO,HOSUTO2,HOSUTO3,HOSUTO5,HOSUTO6,HOSUTO8,HOSUTO9,HOSUTO12) VALUES('Shop','me','secret','2026/01/01',?,'user','pw','9999')", site.Url & "/login")
        Dim main As Form1 = StartMain()
        Run(Sub()
                main.ListView1.Items(0).Selected = True
                main.Button1.PerformClick()
            End Sub)
        WaitFor(Function() site.Received.Any(Function(r) r.StartsWith("POST")))
        ' The form is posted to its action, /session, with the fields in page order. "other" keeps
        ' its preset value, and the submit button's name and value are included.
        Assert.Equal("POST /session user=me&other=x&pw=secret&go=Login", site.Received.Last)
        Run(Sub() main.Close())
    End Sub
End Class
