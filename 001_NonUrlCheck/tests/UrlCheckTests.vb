' Crawls and saves a small site served by an HttpListener on 127.0.0.1, as a caller of
' NonUrlCheck.dll does, then checks the rules the jobs rest on.
Public Class UrlCheckTests
    ''' <summary>
    ''' Shared by every test: StartSite adds the base pages, and tests may add more afterwards,
    ''' because the handler looks each path up per request. The dictionary also serves as the lock
    ''' object for MaxOpen.
    ''' </summary>
    Private Shared ReadOnly Pages As New Dictionary(Of String, Byte())
    ' Requests open at the server now, and the most seen at once; pages named slow* take 0.5 s.
    Private Shared OpenNow, MaxOpen As Integer

    Private Shared Function StartSite() As String
        ' Binding to port 0 lets the OS choose a free port. Its number is read, and the socket is
        ' released so the HttpListener can take that port.
        Dim probe As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        probe.Start()
        Dim port As Integer = CType(probe.LocalEndpoint, Net.IPEndPoint).Port
        probe.Stop()
        Dim top As String = "http://127.0.0.1:" & port & "/"
        Pages("/index.html") = Text.Encoding.UTF8.GetBytes(
            "<html><head><title>Top</title><link rel=""stylesheet"" href=""style.css""></head><body>" &
            "<a href=""" & top & "page2.html"">Page two</a> <a href=""missing.html"">Broken</a>" &
            "<img src=""logo.png"" alt=""Logo""></body></html>")
        Pages("/page2.html") = Text.Encoding.UTF8.GetBytes("<html><head><title>Second</title></head><body></body></html>")
        Pages("/style.css") = Text.Encoding.UTF8.GetBytes("body { color: black }")
        Pages("/logo.png") = Convert.FromBase64String("iVBORw0KGgoAAAANSUhEUgAAAAEAAAABCAIAAACQd1PeAAAADElEQVR4nGP4//8/AAX+Av4N70a4AAAAAElFTkSuQmCC")
        Dim listener As New Net.HttpListener
        listener.Prefixes.Add(top)
        listener.Start()
        ' Each request is handed to the thread pool, so slow requests can overlap. MaxOpen
        ' therefore reflects how many downloads the crawler runs at once.
        Dim serve As New Threading.Thread(
            Sub()
                Do While listener.IsListening
                    Dim ctx As Net.HttpListenerContext = listener.GetContext()
                    Threading.ThreadPool.QueueUserWorkItem(
                        Sub()
                            ' Increment returns the new count. The Math.Max update is a
                            ' read-modify-write, so it runs under the lock.
                            Dim open As Integer = Threading.Interlocked.Increment(OpenNow)
                            SyncLock Pages
                                MaxOpen = Math.Max(MaxOpen, open)
                            End SyncLock
                            Dim path As String = ctx.Request.Url.AbsolutePath
                            ' Holding each slow* request open for 0.5 s makes any overlap between
                            ' downloads show up in MaxOpen.
                            If path.StartsWith("/slow") Then Threading.Thread.Sleep(500)
                            If Pages.ContainsKey(path) Then
                                Dim ext As String = IO.Path.GetExtension(path)
                                ' Only .html and .css get their own type; every other known path
                                ' is sent as image/png.
                                ctx.Response.ContentType = If(ext = ".html", "text/html", If(ext = ".css", "text/css", "image/png"))
                                ctx.Response.OutputStream.Write(Pages(path), 0, Pages(path).Length)
                            Else
                                ' An unknown path gets 404, which the crawl must report as "×"
                                ' with 404 in Err.
                                ctx.Response.StatusCode = 404
                            End If
                            Threading.Interlocked.Decrement(OpenNow)
                            ctx.Response.Close()
                        End Sub)
                Loop
            End Sub)
        ' The accept loop runs on a background thread, so it does not keep the test process alive.
        serve.IsBackground = True
        serve.Start()
        Return top
    End Function

    ''' <summary>
    ''' This follows the same steps as the example program. Rows.Count is read on every pass because
    ''' GetAllUrl appends rows for the links it finds, so those rows are crawled too. Terminate
    ''' comes after the last row.
    ''' </summary>
    Private Shared Function Crawl(ByVal url As String) As DataTable
        Dim dtt As DataTable = UrlCheckClass.InitDtUrl(url, Nothing)
        Dim idx As Integer = 0
        Do While idx < dtt.Rows.Count
            UrlCheckClass.GetAllUrl(dtt, idx)
            idx += 1
        Loop
        UrlCheckClass.Terminate()
        Return dtt
    End Function

    <Fact>
    Public Sub CrawlListsEveryLinkWithItsStatusAndSaveRewritesLinks()
        Dim top As String = StartSite()
        ' A fresh GUID folder under the temp path keeps runs from seeing each other's saved files.
        Dim save As String = IO.Path.Combine(IO.Path.GetTempPath(), "nuc" & Guid.NewGuid.ToString("N"))
        UrlCheckClass.WebSaveFolder = save
        UrlCheckClass.SaveRelPath = True
        Dim dtt As DataTable = Crawl(top & "index.html")
        ' WebSaveFolder is a shared setting, so it is cleared here to stop later crawls from
        ' saving.
        UrlCheckClass.WebSaveFolder = ""

        ' Rows are looked up by their full address with Rows.Find, so the Url column must be the
        ' table's key.
        Dim row = Function(name As String) dtt.Rows.Find(top & name)
        Assert.Equal(5, dtt.Rows.Count)
        Assert.Equal("Top", row("index.html")("Ttl"))
        Assert.Equal("○", row("index.html")("Sts"))
        Assert.Equal("lnk", row("page2.html")("Typ"))
        Assert.Equal("Second", row("page2.html")("Ttl"))
        ' Lvl is compared as text. Page two was found from the start page.
        Assert.Equal("1", row("page2.html")("Lvl"))
        Assert.Equal(top & "index.html", row("page2.html")("Frm"))
        Assert.Equal("×", row("missing.html")("Sts"))
        Assert.Contains("404", row("missing.html")("Err").ToString)
        Assert.Equal("img", row("logo.png")("Typ"))
        Assert.Equal("Logo", row("logo.png")("Ttl"))
        Assert.Equal("etc", row("style.css")("Typ"))
        Assert.Equal("○", row("style.css")("Sts"))

        ' Saved files sit under a folder named for the host and port, inside the save folder.
        Dim site As String = IO.Path.Combine(save, New Uri(top).Authority)
        Assert.True(File.Exists(IO.Path.Combine(site, "logo.png")))
        Assert.True(File.Exists(IO.Path.Combine(site, "style.css")))
        Dim saved As String = File.ReadAllText(IO.Path.Combine(site, "index.html"))
        Assert.DoesNotContain("http://", saved)
        ' The absolute link becomes relative to the saved index.html, going up and back into the
        ' host:port folder.
        Assert.Contains("href=""../" & New Uri(top).Authority & "/page2.html""", saved)
    End Sub

    <Fact>
    Public Sub RootRelativeLinkResolvesAgainstHostAndPort()
        Dim top As String = StartSite()
        ' The page is added after StartSite. The root-relative "/page2.html" must resolve with the
        ' port kept.
        Pages("/rootrel.html") = Text.Encoding.UTF8.GetBytes(
            "<html><head><title>Root</title></head><body><a href=""/page2.html"">Two</a> <a href=""missing.html"">Broken</a></body></html>")
        Dim dtt As DataTable = Crawl(top & "rootrel.html")

        Assert.Equal("○", dtt.Rows.Find(top & "rootrel.html")("Sts"))
        Assert.Equal("○", dtt.Rows.Find(top & "page2.html")("Sts"))
        Assert.Equal("Second", dtt.Rows.Find(top & "page2.html")("Ttl"))
        Assert.Equal("×", dtt.Rows.Find(top & "missing.html")("Sts"))
    End Sub

    <Fact>
    Public Sub WebThreadNumLimitsTheDownloadsAtATime()
        Dim top As String = StartSite()
        Dim links As String = ""
        For i As Integer = 1 To 4
            Pages("/slow" & i & ".html") = Text.Encoding.UTF8.GetBytes("<html><head><title>Slow " & i & "</title></head></html>")
            links &= "<a href=""slow" & i & ".html"">" & i & "</a>"
        Next
        Pages("/slow.html") = Text.Encoding.UTF8.GetBytes("<html><head><title>Slow</title></head><body>" & links & "</body></html>")
        ' One download at a time. The value is set back to 4 afterwards, so later tests use that
        ' setting.
        UrlCheckClass.WebThreadNum = 1
        ' MaxOpen is shared across tests, so it is reset before measuring.
        MaxOpen = 0
        Dim dtt As DataTable = Crawl(top & "slow.html")
        UrlCheckClass.WebThreadNum = 4

        Assert.Equal(5, dtt.Rows.Count)
        For Each r As DataRow In dtt.Rows
            Assert.Equal("○", r("Sts"))
        Next
        ' Five pages of 0.5 s each, and never two requests open at once.
        Assert.Equal(1, MaxOpen)
    End Sub

    ' A one-character link, a malformed address and a '<' after the last '>' on a local page.
    <Fact>
    Public Sub ALocalPageWithOddLinksKeepsItsOtherLinks()
        Dim dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "nuc" & Guid.NewGuid.ToString("N"))
        IO.Directory.CreateDirectory(dir)
        File.WriteAllText(IO.Path.Combine(dir, "index.html"), "<html><head><title>Local</title></head><body><a href=""b"">B</a> " &
            "<a href=""http://127.0.0.1:99999/x.html"">Bad</a> <a href=""page2.html"">Two</a></body></html> a < b")
        File.WriteAllText(IO.Path.Combine(dir, "b"), "b")
        File.WriteAllText(IO.Path.Combine(dir, "page2.html"), "<html><head><title>Second</title></head></html>")
        Dim dtt As DataTable = Nothing
        ' The crawl runs on a worker thread, so a hang fails the test after 30 s instead of
        ' blocking the run.
        Dim worker As New Threading.Thread(Sub() dtt = Crawl(New Uri(IO.Path.Combine(dir, "index.html")).AbsoluteUri))
        worker.IsBackground = True
        worker.Start()
        Assert.True(worker.Join(30000), "the crawl did not end")

        ' Local rows are keyed by the file URI's path, for example "/C:/Temp/nucX/" followed by
        ' the file name.
        Dim top As String = New Uri(dir & "/").AbsolutePath
        Assert.Equal("○", dtt.Rows.Find(top & "index.html")("Sts"))
        Assert.Equal("Second", dtt.Rows.Find(top & "page2.html")("Ttl"))
        Assert.Equal("○", dtt.Rows.Find(top & "b")("Sts"))
        ' Index, page two and b; the malformed address adds no row.
        Assert.Equal(3, dtt.Rows.Count)
    End Sub

    <Fact>
    Public Sub JudgeCodeTellsTheJapaneseEncodings()
        Dim jp As String = "日本語のテキストです。パスワードメモ"
        Assert.Equal("SJIS", modJUDG.JudgeCode(Text.Encoding.GetEncoding("Shift_JIS").GetBytes(jp)))
        Assert.Equal("EUC", modJUDG.JudgeCode(Text.Encoding.GetEncoding("EUC-JP").GetBytes(jp)))
        Assert.Equal("UTF8", modJUDG.JudgeCode(Text.Encoding.UTF8.GetBytes(jp)))
        Assert.Equal("JIS", modJUDG.JudgeCode(Text.Encoding.GetEncoding("ISO-2022-JP").GetBytes(jp)))
    End Sub

    <Fact>
    Public Sub UrlUtilMapsAddressesToFilesAndRewritesLinks()
        Dim rel As String = "", q1 As String = "", q2 As String = "", fpath As String = ""
        ' Results come back through the ByRef arguments. A directory address gets the given
        ' default name, and fpath uses backslashes.
        clsUrlUtil.RelFilQue("http://example.com/dir/", "save", "index.html", rel, q1, q2, fpath)
        Assert.Equal("example.com/dir/index.html", rel)
        Assert.Equal("save\example.com\dir\index.html", fpath)
        clsUrlUtil.RelFilQue("http://example.com/a.php?x=1&y=2", "save", "index.html", rel, q1, q2, fpath)
        Assert.Equal("?x=1&y=2", q1)
        ' q1 keeps the query as it is, while q2 turns '?' and '&' into '_'.
        Assert.Equal("_x=1_y=2", q2)
        clsUrlUtil.RelFilQue("http://example.com/a.php?q=a%20b+c", "save", "index.html", rel, q1, q2, fpath)
        ' In the file path, both %20 and '+' decode to a space.
        Assert.Equal("save\example.com\a.php_q=a b c", fpath)

        Dim html As String = "<a href=""http://example.com/p.html"">p</a> <a href=""http://other.com/http://example.com/"">o</a>"
        Assert.Equal("<a href=""../example.com/p.html"">p</a> <a href=""http://other.com/http://example.com/"">o</a>",
                     clsUrlUtil.ReplaceUrl(html, "http://example.com/", "../example.com/", New String() {"=""", "='", "="}, New String() {}))
        Assert.Equal("<a href=""x.php?a=1&amp;b=2"">", clsUrlUtil.ReplaceUrl("<a href=""x.php?a=1&amp;b=2"">", "a=1&b=2", "z", New String() {"=""", "?"}, New String() {"""x"}))
        ' "&amp;" in the page matches "&" in the search text, so the query is replaced when "?" is
        ' the prefix and only '"' is in the last array.
        Assert.Equal("<a href=""x.php?z"">", clsUrlUtil.ReplaceUrl("<a href=""x.php?a=1&amp;b=2"">", "a=1&b=2", "z", New String() {"?"}, New String() {""""}))
    End Sub
End Class
