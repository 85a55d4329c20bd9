' Categories, search, the print view, help and personal information.
<Collection("ui")>
Public Class DialogTests
    ''' <summary>
    ''' Joins the text of column 2 of every row with spaces, so a test can compare the listed names
    ''' and their order as one string; an empty list gives "".
    ''' </summary>
    Private Shared Function Names(ByVal list As ListView) As String
        Return String.Join(" ", list.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(2).Text))
    End Function

    ''' <summary>
    ''' Of the five names entered, the empty one and "b" are refused, since "b" matches "B" without
    ''' regard to case, so three are kept and two messages are expected. Saving numbers the
    ''' categories from 1001 in list order, which gives A1001, B1002 and C1003.
    ''' </summary>
    <Fact>
    Public Sub CategoriesAreAddedRenamedReorderedAndDeletedIntoTheRecords()
        StartedDatabase()
        Sql("INSERT INTO PPP(HOSUTO,HOSUTO5,HOSUTO7,HOSUTO12) VALUES('r1','2026/01/01','',9999)")
        Dim main As Form1 = StartMain()
        Expect(Of frmKategori)(Sub(f)
                                   For Each name As String In New String() {"A", "B", "C", "", "b"}
                                       f.TextBox1.Text = name
                                       f.Button1.PerformClick()
                                   Next
                                   Assert.Equal(3, f.ListBox1.Items.Count)
                                   f.Close()
                               End Sub)
        Run(Sub() main.ToolStripButton2.PerformClick())
        Assert.Equal(2, Messages.Count)
        Assert.Equal(New String() {"A1001", "B1002", "C1003"}, Sql("SELECT KATEGORI||KATEGORINO FROM KKK ORDER BY KATEGORINO"))

        ' rA and rC point at categories A/1001 and C/1003, so the reorder, rename and delete that
        ' follow can be seen reaching the records in PPP.
        Sql("INSERT INTO PPP(HOSUTO,HOSUTO5,HOSUTO7,HOSUTO12) VALUES('rA','2026/01/01','A','1001')")
        Sql("INSERT INTO PPP(HOSUTO,HOSUTO5,HOSUTO7,HOSUTO12) VALUES('rC','2026/01/01','C','1003')")
        Expect(Of frmKategori)(Sub(f)
                                   ' Trace of the list: A,B,C; C is selected and Button4 twice
                                   ' moves it to the top, giving C,A,B; the rename makes it Z,A,B;
                                   ' deleting index 1 removes A, leaving Z,B, which are renumbered
                                   ' Z1001 and B1002.
                                   f.ListBox1.SelectedIndex = 2
                                   f.Button4.PerformClick()
                                   f.Button4.PerformClick()
                                   f.TextBox1.Text = "Z"
                                   f.Button2.PerformClick()
                                   f.ListBox1.SelectedIndex = 1
                                   f.Button3.PerformClick()
                                   f.Close()
                               End Sub)
        ' The question asked during this save is answered Yes.
        ExpectMessage("Yes")
        Run(Sub() main.ToolStripButton2.PerformClick())
        Assert.Equal(New String() {"Z1001", "B1002"}, Sql("SELECT KATEGORI||KATEGORINO FROM KKK ORDER BY KATEGORINO"))
        ' rC follows its renamed category to Z/1001. rA loses its deleted category and ends with
        ' an empty HOSUTO7 and 9999, the same values r1 was given. The order is by HOSUTO12 as
        ' text, so "1001" comes before "9999".
        Assert.Equal(New String() {"rC|Z|1001", "rA||9999"}, Sql("SELECT HOSUTO||'|'||HOSUTO7||'|'||HOSUTO12 FROM PPP WHERE HOSUTO<>'r1' ORDER BY HOSUTO12"))
        Run(Sub()
                Assert.StartsWith("rC ", Names(main.ListView1))
                main.Close()
            End Sub)
    End Sub

    ''' <summary>
    ''' Each click of ToolStripButton6 opens one Form8, and these take the three queued words in
    ''' turn. The search looks only at the table of the selected tab: PPP on tab 0 and PPP2 on tab
    ''' 1.
    ''' </summary>
    <Fact>
    Public Sub SearchListsTheMatchesOfTheTabAndRefreshBringsAllBack()
        StartedDatabase()
        ' "mall" appears in HOSUTO11 of Shop in PPP and of News in PPP2, but not in Bank.
        Sql("INSERT INTO PPP(HOSUTO,HOSUTO5,HOSUTO11,HOSUTO12) VALUES('Shop','2026/01/01','shopping mall','9999')")
        Sql("INSERT INTO PPP(HOSUTO,HOSUTO5,HOSUTO11,HOSUTO12) VALUES('Bank','2026/01/01','money','9999')")
        Sql("INSERT INTO PPP2(HOSUTO,HOSUTO5,HOSUTO11,HOSUTO12) VALUES('News','2026/01/01','daily mall','9999')")
        Dim main As Form1 = StartMain()
        For Each word As String In New String() {"mall", "nothing", "mall"}
            Expect(Of Form8)(Sub(f)
                                 f.TextBox1.Text = word
                                 f.Button1.PerformClick()
                                 f.Close()
                             End Sub)
        Next
        Run(Sub()
                main.ToolStripButton6.PerformClick()
                Assert.Equal("Shop", Names(main.ListView1))
                ' Label2 shows how many rows are listed: 1 after the first search and 0 after the
                ' search that finds nothing.
                Assert.Equal("1", main.Label2.Text)
                main.ToolStripButton6.PerformClick()
                Assert.Equal("", Names(main.ListView1))
                Assert.Equal("0", main.Label2.Text)
                ' The refresh command lists both PPP rows again after the empty search.
                main.最新の情報に更新SToolStripMenuItem.PerformClick()
                Assert.Equal(2, main.ListView1.Items.Count)
                main.TabControl1.SelectedIndex = 1
                main.ToolStripButton6.PerformClick()
                Assert.Equal("News", Names(main.ListView2))
                main.Close()
            End Sub)
    End Sub

    <Fact>
    Public Sub ThePrintViewHoldsTheSelectedRowsAndTheTabsHeading()
        StartedDatabase()
        For Each name As String In New String() {"a", "b", "c"}
            ' The name is bound to the single "?" by position, so the three rows differ only in
            ' HOSUTO.
            Sql("INSERT INTO PPP(HOSUTO,HOSUTO2,HOSUTO3,HOSUTO5,HOSUTO6,HOSUTO7,HOSUTO12) VALUES(?,'id','pw','2026/01/01','http://x/','cat','9999')", name)
        Next
        Sql("INSERT INTO PPP2(HOSUTO,HOSUTO2,HOSUTO3,HOSUTO5,HOSUTO6,HOSUTO7,HOSUTO12) VALUES('n','','','2026/01/01','http://n/','','9999')")
        Dim main As Form1 = StartMain()
        Dim views As New List(Of String)
        ' Each of the two prints opens one Form6, which records the text handed to its viewer and
        ' then closes.
        For i As Integer = 1 To 2
            Expect(Of Form6)(Sub(f)
                                 views.Add(f.CrystalReportViewer1.Text)
                                 f.Close()
                             End Sub)
        Next
        Run(Sub()
                ' Rows 0 and 2 are a and c, so b is left out of the first print.
                main.ListView1.Items(0).Selected = True
                main.ListView1.Items(2).Selected = True
                main.ToolStripButton1.PerformClick()
                main.TabControl1.SelectedIndex = 1
                main.ToolStripButton1.PerformClick()
                main.Close()
            End Sub)
        ' With rows selected, Form6 hands over just those rows; with none, all rows and the tab's headings.
        Assert.Equal("cat「a」" & vbTab & "id" & vbTab & "pw" & vbTab & "http://x/" & vbTab & "2026/01/01" & vbCrLf &
                     "cat「c」" & vbTab & "id" & vbTab & "pw" & vbTab & "http://x/" & vbTab & "2026/01/01", views(0))
        ' With no selection on tab 1, the heading of the Webサイト2 tab comes first. The row for n
        ' has an empty category, ID and password, so it starts with 「n」 followed by three tabs in
        ' a row.
        Assert.Equal("パスワードメモ 《Webサイト2》" & vbCrLf & vbCrLf & vbCrLf & "URL" & vbCrLf & "「n」" & vbTab & vbTab & vbTab & "http://n/" & vbTab & "2026/01/01", views(1))
    End Sub

    <Fact>
    Public Sub HelpOpensOnTheOverviewAndATopicLoadsItsPage()
        StartedDatabase()
        Dim main As Form1 = StartMain()
        Dim overview As String = Nothing, topic As String = Nothing
        ' The overview text is read before any node is selected. The topic node is then found by
        ' its text among the nodes under key ノード1, searching every level. Selecting it loads that
        ' page into WebBrowser1, whose Text is the text of the page.
        Expect(Of frmReportHtml)(Sub(f)
                                     overview = f.WebBrowser1.Text
                                     Dim node As TreeNode = f.TreeView1.Nodes.Find("ノード1", True).First(Function(n) n.Text = "リンク切れのチェックをする")
                                     f.TreeView1.SelectedNode = node
                                     topic = f.WebBrowser1.Text
                                     f.Close()
                                 End Sub)
        Run(Sub()
                main.MenuItem15.PerformClick()
                main.Close()
            End Sub)
        Assert.StartsWith("パスワードメモの概要", overview)
        Assert.StartsWith("リンク切れのチェックをする", topic)
    End Sub

    <Fact>
    Public Sub PersonalInformationIsReadBackWhenTheFormOpensAgain()
        StartedDatabase()
        Dim main As Form1 = StartMain()
        Expect(Of frmAutoAnAbout)(Sub(f)
                                      ' Codes(0) and Codes(39) are stored in CODE1 and CODE40.
                                      ' Button1 saves them, and the second opening must show them
                                      ' again.
                                      f.Codes(0).Text = "山田"
                                      f.Codes(39).Text = "memo"
                                      f.Button1.PerformClick()
                                      f.Close()
                                  End Sub)
        Dim read As String = Nothing
        Expect(Of frmAutoAnAbout)(Sub(f)
                                      read = f.Codes(0).Text & "|" & f.Codes(39).Text
                                      f.Button2.PerformClick()
                                      f.Close()
                                  End Sub)
        Run(Sub()
                ' Each click opens one frmAutoAnAbout, and the two Expect handlers take them in
                ' order.
                main.ToolStripMenuItem2.PerformClick()
                main.ToolStripMenuItem2.PerformClick()
                main.Close()
            End Sub)
        Assert.Equal("山田|memo", read)
        ' After one save there is a single AUTOANABOUT row, and its CODE41 reads 1.
        Assert.Equal(New String() {"山田|memo|1"}, Sql("SELECT CODE1||'|'||CODE40||'|'||CODE41 FROM AUTOANABOUT"))
        ' The automatic entry reaches user32.dll, which this machine lacks; the form reports it.
        Assert.Contains(Messages, Function(m) m.Contains("EnumWindows"))
    End Sub
End Class
