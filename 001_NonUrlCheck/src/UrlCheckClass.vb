' Crawls a site from one start address and records every URL it finds as a row of a DataTable,
' while a clsWebMultiThread downloader fetches content on a background thread into
' clsWebMultiVal.WMultiVal slots that are read by the same index as the table rows. InitDtUrl
' builds or reuses the table, sets UrlTopDir and starts the downloader. The caller then calls
' GetAllUrl for each row index in turn. Each call waits for that row's download, sets its status,
' type and title, extracts links from the page and adds new rows or updates existing ones.
' Terminate stops the downloader and, when pages were saved with relative paths, rewrites the
' saved html and css files. All state is held in Shared fields, so only one crawl can run at a
' time, and the frequent DoEvents calls keep a calling form responsive while this work runs on its
' thread.
Option Strict Off

Imports System.Windows.Forms

Public Class UrlCheckClass

    ''' <summary>
    ''' GetAllUrl checks this flag to abort the current row's download slot, and Terminate checks it
    ''' to stop the relative-path rewrite partway.
    ''' </summary>
    Public Shared CancelFlag As Boolean = False
    ''' <summary>
    ''' InitDtUrl compares this value with the private key fields; without a match, a UrlLevel above
    ''' 1 is reset to 1.
    ''' </summary>
    Public Shared LicenseKey As String = ""

    ''' <summary>
    ''' Maximum link depth. The start row has Lvl 0. A page whose Lvl is at or above this value
    ''' still gets its status and title, but its links are not collected. InitDtUrl copies the value
    ''' into UrlLevelDecision, so changing it later does not affect a crawl already started.
    ''' </summary>
    Public Shared UrlLevel As Integer = 1
    Private Shared UrlLevelDecision As Integer = 1

    ''' <summary>
    ''' Lets "dir/" and "dir/index.html" be matched as the same address when looking up existing
    ''' rows, and is also passed to ChgLocalUrl when saved files are rewritten.
    ''' </summary>
    Public Shared DefaultIndex As String = "index.html"
    ''' <summary>
    ''' Each entry is "tag,attribute,type". The type (lnk, img or etc) becomes the Typ column of a
    ''' row created from that tag. GetAllUrl appends a comma before splitting, so every entry yields
    ''' at least three parts.
    ''' </summary>
    Public Shared ChkUrTag() As String = {"a,href,lnk", "form,action,lnk", "frame,src,lnk", "iframe,src,lnk", _
        "img,src,img", "body,background,img", "table,background,img", "tr,background,img", "td,background,img", _
        "script,src,etc", "link,href,etc"}
    ''' <summary>
    ''' Extensions are compared with the lower-cased extension of the decoded path, so entries must
    ''' be lower case. When JdgQstMrk is True, any address containing "?" also counts as CGI-like.
    ''' </summary>
    Public Shared JdgCgiExt() As String = {"cgi", "pl", "php", "asp", "aspx", "jsp"}
    Public Shared JdgQstMrk As Boolean = True
    Public Shared ChkCnTyp() As String = {"html", "css"}
    Public Shared ChkCnTypCgi As Boolean = False
    ''' <summary>
    ''' After a download, a row typed "lnk" keeps that type only if its content type contains one of
    ''' these substrings; otherwise it becomes "etc". When LnkCnTypCgi is False, a CGI-like address
    ''' above level 0 becomes "etc" regardless of content type.
    ''' </summary>
    Public Shared LnkCnTyp() As String = {"html", "pdf"}
    Public Shared LnkCnTypCgi As Boolean = False
    ''' <summary>
    ''' When True, a new link is added only if it lies under UrlTopDir or on the same host as
    ''' UrlTopDir.
    ''' </summary>
    Public Shared ChkNoOut As Boolean = False
    ''' <summary>
    ''' Each entry is appended to UrlTopDir, and a link whose full address or directory equals the
    ''' result is never added.
    ''' </summary>
    Public Shared ChkNoFil() As String = {}

    ''' <summary>
    ''' Terminate rewrites saved files only when this folder is non-empty and SaveRelPath is True.
    ''' </summary>
    Public Shared WebSaveFolder As String = ""
    Public Shared SaveRelPath As Boolean = False

    Public Shared WebThreadSlp As Double = 0.1
    Public Shared WebThreadNum As Integer = 4
    Public Shared WebTimeout As Integer = 15
    Public Shared ProxyServer As String = ""

    ''' <summary>
    ''' InitDtUrl replaces this with a new instance each time it is called.
    ''' </summary>
    Private Shared WebMulti As clsWebMultiThread
    ''' <summary>
    ''' Holds the table from the last InitDtUrl call so that Terminate can walk it. Terminate sets
    ''' it to Nothing.
    ''' </summary>
    Private Shared NowDtt As DataTable
    ''' <summary>
    ''' Directory of the normalised start address. A link that does not begin with it gets Out "1".
    ''' For file addresses it is also the root used for "/x" links.
    ''' </summary>
    Friend Shared UrlTopDir As String = ""

    ''' <summary>
    ''' Stops the downloader, then optionally rewrites saved pages. Errors in either step are
    ''' swallowed, so calling this before InitDtUrl, or calling it twice, does nothing harmful
    ''' beyond the caught exceptions.
    ''' </summary>
    Public Shared Sub Terminate()
        Try
            WebMulti.Terminate()
        Catch ex As Exception
        End Try

        Try
            If CancelFlag = False AndAlso WebSaveFolder <> "" AndAlso _
                    SaveRelPath = True Then
                ' First pass: every row's non-empty Uch value is split on NUL characters and
                ' collected, and the whole collection is handed to ChgLocalUrl for each page
                ' rewritten in the second pass.
                Dim ColSplCtp As New Collection
                Dim i As Integer, a As String
                With NowDtt
                    For i = 0 To .Rows.Count - 1
                        a = .Rows(i).Item("Uch").ToString
                        If Not a Is Nothing AndAlso a <> "" Then _
                            ColSplCtp.Add(Split(a, vbNullChar))
                    Next
                    Dim b As String, c As String
                    ' Second pass: only rows with Out "0" (under UrlTopDir) whose content type
                    ' mentions html or css are rewritten. The pass stops as soon as CancelFlag is
                    ' set.
                    For i = 0 To .Rows.Count - 1
                        If CancelFlag = True Then Exit For
                        System.Windows.Forms.Application.DoEvents()
                        b = .Rows(i).Item("Out").ToString
                        If b <> "0" Then Continue For
                        c = .Rows(i).Item("Ctp").ToString
                        If (Not c.IndexOf("html") >= 0 And Not c.IndexOf("css") >= 0) Then Continue For
                        a = .Rows(i).Item("Url").ToString
                        clsUrlUtil.ChgLocalUrl(a, UrlTopDir, WebSaveFolder, DefaultIndex, Nothing, c, ColSplCtp)
                    Next
                End With
            End If
        Catch ex As Exception

        End Try

        ' Cleared even when the rewrite failed, so a later Terminate finds no table and skips the
        ' rewrite.
        NowDtt = Nothing
    End Sub

    Private Shared KeyNo As Integer = 1200 + 25
    Private Shared LicenseKey1 = "NonUrlCheck"
    Private Shared LicenseDummy1 = "NonUrlCheck#20091104112233"
    Private Shared LicenseDummy2 = "1122331222#RalroLin"
    Private Shared LicenseKey2 = "@RalroLin#" & KeyNo & "@@"
    Private Shared LicenseDummy3 = "RalroLin#200908011222"

    ''' <summary>
    ''' Normalises the start address with res set, which can ask the downloader for the final
    ''' address of an extensionless path. The directory of that result becomes UrlTopDir. A table
    ''' passed in is reused unchanged, which lets a crawl continue; only a new table gets the start
    ''' row.
    ''' </summary>
    Public Shared Function InitDtUrl(ByVal url As String, ByVal dtt As DataTable) As DataTable
        Dim a As String = GetHoseiUrl(url, True)
        UrlTopDir = GetDirUrl(a)

        If dtt Is Nothing Then
            dtt = New DataTable

            ' Every column is created with the default String type. Their order must match
            ' AddDtUrl's parameter order.
            Dim Cols(11) As DataColumn
            Cols(0) = New DataColumn("Url")
            Cols(1) = New DataColumn("Dir")
            Cols(2) = New DataColumn("Ttl")
            Cols(3) = New DataColumn("Typ")
            Cols(4) = New DataColumn("Out")
            Cols(5) = New DataColumn("Lvl")
            Cols(6) = New DataColumn("Frm")
            Cols(7) = New DataColumn("Sts")
            Cols(8) = New DataColumn("Err")
            Cols(9) = New DataColumn("Ctp")
            Cols(10) = New DataColumn("Uch")
            Cols(11) = New DataColumn("Etc")
            dtt.Columns.AddRange(Cols)

            ' Url is the primary key, so adding an address already present throws. GetAllUrl
            ' therefore only calls AddDtUrl after a Select has found no matching row.
            Dim Keys(0) As DataColumn
            Keys(0) = Cols(0)
            dtt.PrimaryKey = Keys

            dtt.Rows.Clear()
            ' Start row: Dir is UrlTopDir, Typ "lnk", Out "0" (inside) and Lvl "0".
            AddDtUrl(dtt, a, UrlTopDir, "", "lnk", "0", "0", "", "", "", "", "", "")
        End If

        ' Without the exact key, a depth above 1 is forced back to 1 and a bilingual warning is
        ' shown before crawling begins.
        If UrlLevel > 1 AndAlso _
                LicenseKey <> LicenseKey1 & LicenseKey2 Then
            UrlLevel = 1
            MessageBox.Show( _
                "URL解析階層数(UrlLevel)が1より大きい値に設定されています。    " & vbCrLf & _
                "ライセンスキー(LicenseKey)が設定されていない時は無効です。    " & vbCrLf & vbCrLf & _
                "UrlLevel is bigger than 1." & vbCrLf & _
                "When a LicenseKey is not set, this value is invalid.", _
                "NonUrlCheck.dll License Error", _
                MessageBoxButtons.OK, _
                MessageBoxIcon.Exclamation)
        End If

        ' Snapshot that GetAllUrl uses for the depth limit.
        UrlLevelDecision = UrlLevel

        NowDtt = dtt

        ' Starts the downloader on a background thread so that it does not keep the process alive
        ' after the form closes.
        WebMulti = New clsWebMultiThread
        WebMulti.Init()
        Dim thr As New System.Threading.Thread(AddressOf WebMulti.Start)
        thr.IsBackground = True
        thr.Start()

        Return dtt
    End Function

    ''' <summary>
    ''' Processes one row. It queues rows added since the last call, waits for this row's download,
    ''' then classifies the row and harvests its links into the table. Row idx must already have a
    ''' downloader slot, because the code reads WMultiVal(idx) for row idx and so relies on slots
    ''' being created in row order. The idx argument is not changed here.
    ''' </summary>
    Public Shared Sub GetAllUrl(ByVal dtt As DataTable, ByRef idx As Integer)
        Dim strHtml As String = "", Html0 As String = ""
        Dim itg0 As Integer, itg1 As Integer, itg2 As Integer, itg3 As Integer

        Try
            Dim url0 As String = UrlTopDir
            Dim url_fil As String = CType(dtt.Rows(idx).Item("Url"), String)
            Dim uri_fil As New Uri(url_fil)
            Dim udir_fil As String = GetDirUrl(url_fil)
            Dim udir_fil_s As String = ""
            If uri_fil.Host <> "" Then
                itg3 = udir_fil.IndexOf(uri_fil.Authority)
                If itg3 >= 0 Then udir_fil_s = url_fil.Substring(0, itg3 + uri_fil.Authority.Length + 1)
            End If

            Dim bol5 As Boolean
            bol5 = IsCgi(url_fil, JdgCgiExt, JdgQstMrk)
            ' CGI-like links above the start level are downgraded to "etc" before download, unless
            ' LnkCnTypCgi allows them.
            If bol5 = True And LnkCnTypCgi = False Then
                If dtt.Rows(idx).Item("Typ") = "lnk" And _
                        Val(dtt.Rows(idx).Item("Lvl")) > 0 Then _
                    dtt.Rows(idx).Item("Typ") = "etc"
            End If
            If dtt.Rows(idx).Item("Typ") = "" Then _
                dtt.Rows(idx).Item("Typ") = "etc"

            ' On cancel, only this row's slot is aborted; the row keeps its status and no links
            ' are taken.
            If CancelFlag = True Then
                WebMulti.Abort(idx)
                System.Windows.Forms.Application.DoEvents()
                Exit Sub
            End If

            ' cou is the number of slots the downloader already has, so rows from cou onward are
            ' new since the last call. For example, with 5 slots and 9 rows, rows 5 to 8 are
            ' queued. Rows already marked "○" are left as Nothing in the array. When there are no
            ' new rows the array is empty and nothing is queued.
            Dim cou As Integer = clsWebMultiVal.WMultiVal.Length
            Dim WebUrls(dtt.Rows.Count - cou - 1) As String
            For itg1 = 0 To UBound(WebUrls)
                If dtt.Rows(cou + itg1).Item("Sts") <> "○" Then WebUrls(itg1) = dtt.Rows(cou + itg1).Item("Url")
            Next
            If UBound(WebUrls) >= 0 Then WebMulti.AddUrls(WebUrls)

            ' Polls with a 1 ms sleep until the slot records an end time (etm above zero), pumping
            ' messages each turn. There is no timeout here, so this relies on the downloader
            ' always finishing or failing the slot.
            Do While clsWebMultiVal.WMultiVal(idx).etm <= 0
                System.Threading.Thread.Sleep(1)
                System.Windows.Forms.Application.DoEvents()
            Loop

            Dim uch_fil As String = clsWebMultiVal.WMultiVal(idx).uch
            Dim ures_fil As String = clsWebMultiVal.WMultiVal(idx).res
            Dim ctp_fil As String = clsWebMultiVal.WMultiVal(idx).ctp
            Dim Data() As Byte = clsWebMultiVal.WMultiVal(idx).dat
            If Data Is Nothing Then Data = New Byte() {}
            Dim excp As Exception = clsWebMultiVal.WMultiVal(idx).exc
            ' A download error marks the row "×" with the message and returns without taking any
            ' links.
            If Not excp Is Nothing Then
                dtt.Rows(idx).Item("Sts") = "×"
                dtt.Rows(idx).Item("Err") = excp.Message
                WriteTraceLog("※※DownloadData Error : (URL)" & url_fil & " : " & excp.Message, Nothing)
                System.Windows.Forms.Application.DoEvents()
                Return
            Else
                dtt.Rows(idx).Item("Sts") = "○"
                dtt.Rows(idx).Item("Err") = ""
            End If

            ' Content type and Uch are only overwritten when the downloader supplied a value.
            If ctp_fil <> "" Then dtt.Rows(idx).Item("Ctp") = ctp_fil
            If uch_fil <> "" Then dtt.Rows(idx).Item("Uch") = uch_fil
            ' Clearing Data keeps the row's status but stops parsing. This happens for pages
            ' outside UrlTopDir, and for a response address that differs from the requested one
            ' and equals an earlier row, so the same content is not harvested twice.
            If url_fil.IndexOf(url0) <> 0 Then Data = New Byte() {}
            If ures_fil <> url_fil Then
                For itg1 = 0 To idx - 1
                    If dtt.Rows(itg1).Item("Url") = ures_fil Then Data = New Byte() {} : Exit For
                Next
            End If
            ' An empty content type leaves Typ as it is; an image type sets "img". A "lnk" row
            ' becomes "etc" unless its content type contains a LnkCnTyp entry, so
            ' "application/pdf" stays "lnk" while "text/plain" becomes "etc". A CGI-like row above
            ' level 0 stays "etc" while LnkCnTypCgi is False.
            If ctp_fil Is Nothing OrElse ctp_fil = "" Then
            ElseIf ctp_fil.ToLower.IndexOf("image") >= 0 Then
                dtt.Rows(idx).Item("Typ") = "img"
            ElseIf dtt.Rows(idx).Item("Typ") = "lnk" Then
                dtt.Rows(idx).Item("Typ") = "etc"
                If bol5 = True And LnkCnTypCgi = False _
                        And Val(dtt.Rows(idx).Item("Lvl")) > 0 Then
                Else
                    For itg1 = 0 To UBound(LnkCnTyp)
                        If ctp_fil.IndexOf(LnkCnTyp(itg1)) >= 0 Then dtt.Rows(idx).Item("Typ") = "lnk" : Exit For
                    Next
                End If
            End If
            System.Windows.Forms.Application.DoEvents()

            If Data.Length > 0 Then
                Dim chr As String

                ' JudgeCode names the detected encoding. Any name not listed here, including an
                ' unrecognised result, is decoded as Shift-JIS.
                chr = JudgeCode(Data, False)
                If chr = "JIS" Then
                    strHtml = System.Text.Encoding.GetEncoding("ISO-2022-JP").GetString(Data)
                ElseIf chr = "EUC" Then
                    strHtml = System.Text.Encoding.GetEncoding("EUC-JP").GetString(Data)
                ElseIf chr = "UNICODE" Then
                    strHtml = System.Text.Encoding.GetEncoding("UNICODE").GetString(Data)
                ElseIf chr = "UTF7" Then
                    strHtml = System.Text.Encoding.GetEncoding("UTF-7").GetString(Data)
                ElseIf chr = "UTF8" Then
                    strHtml = System.Text.Encoding.GetEncoding("UTF-8").GetString(Data)
                Else
                    strHtml = System.Text.Encoding.GetEncoding("SHIFT-JIS").GetString(Data)
                End If

                Html0 = strHtml

                ' Line endings become LF only, so the tag scan below can turn line breaks inside
                ' tags into spaces.
                Html0 = Replace(Html0, vbCrLf, vbLf)
                Html0 = Replace(Html0, vbCr, vbLf)
            End If

            If Html0 <> "" Then
                ' For CSS the whole text is reduced to img tags made from its url(...) values;
                ' other pages have only their style blocks converted. Comments and script contents
                ' are then blanked with spaces.
                If Not ctp_fil Is Nothing AndAlso ctp_fil.IndexOf("css") >= 0 Then
                    Html0 = ChgStyleImgTag(Html0, 0)
                Else
                    Html0 = ChgStyleImgTag(Html0, 1)
                End If

                Html0 = DeleteComment(Html0)
                Html0 = DeleteTag(Html0, "script")
            End If
            Dim itd As String = ""

            ' itm collects each tag as "<...>". After an opening a-with-href or title tag, one
            ' extra item gathers the text up to the matching "</a" or "</title"; itmI at zero or
            ' above means such text is being gathered. Tags met inside that text go to itd and are
            ' appended to Html0 when the scan ends, so they are still parsed. For example, "<a
            ' href=x>Home <b>Top</b></a>" gives "<a href=x>", "Home Top" and "</a>", and "<b>" and
            ' "</b>" are scanned afterwards.
            Dim itm(-1) As String, itmI As Integer = -1

            itg3 = 0
            Do While True
                itg0 = Html0.IndexOf("<", itg3)
                If itg0 >= 0 Then
                    ' The '>' is searched from itg3, not from the '<'. When the first '>' lies
                    ' before the '<', scanning resumes at the '<' so the next pass pairs it with a
                    ' later '>'. A '<' with no '>' after it ends the scan of this text.
                    itg1 = Html0.IndexOf(">", itg3)
                    If itg1 >= 0 And itg1 > itg0 Then
                        Dim chmk As String, chmi As String, chml As String
                        chmk = Html0.Substring(itg0 + 1, itg1 - itg0 - 1)
                        chmi = TagTrim(chmk).Replace(vbLf, " ")
                        chml = chmi.ToLower
                        If itmI >= 0 Then
                            itm(UBound(itm)) &= Html0.Substring(itg3, itg0 - itg3)
                            If chmi.ToLower.IndexOf("/a") = 0 Or chmi.ToLower.IndexOf("/title") = 0 Then
                                ReDim Preserve itm(UBound(itm) + 1)
                                itm(UBound(itm)) = "<" & chmi & ">"
                                itmI = -1
                            ElseIf (chml.IndexOf("a ") = 0 AndAlso chml.IndexOf("href") >= 0) OrElse _
                                    chml = "title" Then
                            Else
                                itd &= vbLf & "<" & chmi & ">"
                            End If
                        Else
                            ReDim Preserve itm(UBound(itm) + 1)
                            itm(UBound(itm)) = "<" & chmi & ">"
                        End If

                        itg3 = itg1 + 1
                        If (chml.IndexOf("a ") = 0 AndAlso chml.IndexOf("href") >= 0) OrElse _
                                chml = "title" Then
                            itmI = itg3
                            ReDim Preserve itm(UBound(itm) + 1)
                            itm(UBound(itm)) = ""
                        End If

                    ElseIf itg1 >= 0 Then
                        itg3 = itg0
                    Else
                        itg3 = Html0.Length
                    End If
                Else
                    ' Appending itd while itg3 sits at the old end of the text means the next
                    ' passes parse only the appended tags. The loop exits once no "<" is left and
                    ' itd is empty.
                    If itd <> "" Then
                        Html0 &= itd
                        itd = ""
                        itmI = -1
                    Else
                        Exit Do
                    End If
                End If
                System.Windows.Forms.Application.DoEvents()
            Loop

            ' The title is the item after the first exact "<title>" item, provided that item holds
            ' plain text.
            For itg1 = 0 To UBound(itm)
                itg0 = itm(itg1).ToLower.IndexOf("<title>")
                If itg0 >= 0 AndAlso _
                        itg1 + 1 <= UBound(itm) AndAlso _
                        itm(itg1 + 1).ToLower.IndexOf("<") < 0 Then _
                    dtt.Rows(idx).Item("Ttl") = itm(itg1 + 1) : Exit For
            Next

            ' Depth limit: for example, with UrlLevel 2 the start page (Lvl 0) and its links (Lvl
            ' 1) are parsed, while Lvl 2 pages contribute no links.
            If Val(dtt.Rows(idx).Item("Lvl")) >= UrlLevelDecision Then ReDim itm(-1)

            ' The first base href becomes udir_far, gaining the page's scheme when it lacks one
            ' (except for file pages) and a trailing slash. Later links without ":/" are prefixed
            ' with it; with no base it stays empty and links are unchanged.
            Dim udir_far As String = ""
            For itg1 = 0 To UBound(itm)
                Dim chma As String = GetOneUrl(url_fil, itm(itg1), "base", "href")
                If chma <> "" Then
                    If Not uri_fil.Scheme.ToLower = "file" Then
                        If chma.ToLower.IndexOf(uri_fil.Scheme.ToLower & "://") <> 0 Then _
                            chma = uri_fil.Scheme & "://" & chma
                    End If
                    If chma.Substring(chma.Length - 1, 1) <> "/" Then _
                        chma &= "/"
                    udir_far = chma
                    Exit For
                End If
            Next
            Dim strhrf(-1) As String
            ' Every tag item is tried against every ChkUrTag entry. Script pseudo-addresses and
            ' mailto are dropped, the fragment is cut off, and a fragment-only link such as "#top"
            ' becomes the page itself.
            For itg1 = 0 To UBound(itm)
                If itm(itg1) = "" Then Continue For
                If itm(itg1).Substring(0, 1) <> "<" Then Continue For

                For itg2 = 0 To UBound(ChkUrTag)
                    Dim ChkUrTag0() As String = Split(ChkUrTag(itg2) & ",", ",")
                    Dim chma As String = GetOneUrl(url_fil, itm(itg1), ChkUrTag0(0), ChkUrTag0(1))
                    If chma <> "" Then
                        Dim chmb As String = chma.ToLower
                        If chmb.IndexOf("javascript:") >= 0 Or _
                                chmb.IndexOf("javascript;") >= 0 Or _
                                chmb.IndexOf("vbscript:") >= 0 Or _
                                chmb.IndexOf("vbscript;") >= 0 Or _
                                chmb.IndexOf("mailto:") >= 0 Or _
                                chmb.IndexOf("mailto;") >= 0 Then chma = ""
                    End If
                    If chma <> "" Then
                        If chma.ToLower.IndexOf(":/") < 0 Then chma = udir_far & chma
                        itg0 = chma.IndexOf("#")
                        If itg0 >= 0 Then
                            chma = chma.Substring(0, itg0)
                            If chma = "" Then chma = url_fil
                        End If
                        Dim chmc As String = ""
                        ' For anchors, the link text is the following gathered text item; for
                        ' other tags it is the alt attribute. Each result is stored as "address
                        ' TAB text TAB type".
                        If ChkUrTag0(0) = "a" Then
                            If itg1 + 1 <= UBound(itm) AndAlso _
                                    itm(itg1 + 1).IndexOf("<") < 0 Then chmc = itm(itg1 + 1)
                        Else
                            chmc = GetOneUrl(url_fil, itm(itg1), ChkUrTag0(0), "alt")
                        End If
                        If chmc <> "" Then chmc = System.Web.HttpUtility.HtmlDecode(chmc.Trim)
                        Dim chmd As String = ChkUrTag0(2)
                        ReDim Preserve strhrf(UBound(strhrf) + 1)
                        strhrf(UBound(strhrf)) = chma & vbTab & chmc & vbTab & chmd
                    End If
                    System.Windows.Forms.Application.DoEvents()
                Next
            Next

            For itg1 = 0 To UBound(strhrf)
                ' Two extra tabs guarantee three fields even when the text or type is empty.
                Dim u_t_c() As String = Split(strhrf(itg1) & vbTab & vbTab, vbTab)
                If strhrf(itg1) <> "" Then
                    itg0 = u_t_c(0).IndexOf("#")
                    If itg0 = 0 Then u_t_c(0) = url_fil & u_t_c(0)
                    itg0 = u_t_c(0).IndexOf("/")
                    ' A root-relative "/x" resolves against UrlTopDir for file addresses, and
                    ' against scheme, host and port otherwise.
                    If itg0 = 0 Then
                        If uri_fil.Scheme = "file" Then
                            u_t_c(0) = UrlTopDir & u_t_c(0).Substring(1)
                        Else
                            u_t_c(0) = udir_fil_s & u_t_c(0).Substring(1)
                        End If
                    End If
                    If uri_fil.Scheme = "file" Then
                        If Left(u_t_c(0), 2) <> "//" And _
                                Mid(u_t_c(0), 2, 1) <> ":" And _
                                u_t_c(0).IndexOf("://") < 0 Then
                            If u_t_c(0).Substring(0, 1) = "/" Then u_t_c(0) = u_t_c(0).Substring(1)
                            u_t_c(0) = udir_fil & u_t_c(0)
                        End If
                    Else
                        If u_t_c(0).IndexOf("://") < 0 Then
                            If u_t_c(0).Substring(0, 1) = "/" Then u_t_c(0) = u_t_c(0).Substring(1)
                            u_t_c(0) = udir_fil & u_t_c(0)
                        End If
                    End If
                    ' An address that cannot be normalised is logged and blanked, so the next loop
                    ' skips it.
                    Try
                        u_t_c(0) = GetHoseiUrl(u_t_c(0), False)
                    Catch excep As Exception
                        WriteTraceLog("※※Uriエラー：(URL)" & u_t_c(0) & "、(FROM URL)" & url_fil, Nothing)
                        u_t_c(0) = ""
                    End Try
                    strhrf(itg1) = u_t_c(0) & vbTab & u_t_c(1) & vbTab & u_t_c(2)
                End If
                System.Windows.Forms.Application.DoEvents()
            Next

            For itg1 = 0 To UBound(strhrf)
                Dim hrf_u_t_c() As String = Split(strhrf(itg1) & vbTab & vbTab, vbTab)
                Dim urlc As Integer = -1, cttl As Integer = -1, styp As Integer = -1
                If hrf_u_t_c(0) <> "" Then
                    hrf_u_t_c(0) = GetHoseiUrl(hrf_u_t_c(0), False)
                    Dim r() As DataRow = New DataRow(-1) {}
                    Try
                        Dim DefaultIndex0 As String = DefaultIndex
                        Dim len As Integer = DefaultIndex0.Length
                        Dim url_ As String = ""
                        If hrf_u_t_c(0).Substring(hrf_u_t_c(0).Length - 1, 1) = "/" Then
                            url_ = hrf_u_t_c(0) & DefaultIndex
                        ElseIf Right(hrf_u_t_c(0), len) = DefaultIndex0 Then
                            url_ = hrf_u_t_c(0).Substring(0, hrf_u_t_c(0).Length - len)
                        End If

                        Dim chma As String = "Url = '" & hrf_u_t_c(0).Replace("'", "''") & "'"
                        If url_ <> "" Then chma &= " OR Url = '" & url_.Replace("'", "''") & "'"
                        r = dtt.Select(chma)
                    Catch exce As Exception
                        WriteTraceLog("※※DataTable.Selectエラー：(URL)" & hrf_u_t_c(0) & "、(FROM URL)" & url_fil, Nothing)
                    End Try
                    ' Existing rows are updated only on an exact address match. When only the
                    ' index variant exists, the link is neither added nor changed. Frm moves to
                    ' this page when IsChgHomeUrl reports it shorter, an empty Ttl takes the link
                    ' text, and an "etc" row is promoted to "lnk" by a non-CGI lnk tag.
                    If r.Length > 0 Then
                        For itg0 = 0 To dtt.Rows.Count - 1
                            If hrf_u_t_c(0) = "" Then
                                Exit For
                            ElseIf dtt.Rows(itg0).Item("Url") = hrf_u_t_c(0) Then
                                If IsChgHomeUrl(hrf_u_t_c(0), url_fil, dtt.Rows(itg0).Item("Frm")) Then
                                    urlc = itg0
                                End If
                                If dtt.Rows(itg0).Item("Ttl") = "" Then cttl = itg0
                                If (hrf_u_t_c(2) = "lnk" And _
                                        dtt.Rows(itg0).Item("Typ") = "etc") AndAlso _
                                        IsCgi(hrf_u_t_c(0), JdgCgiExt, JdgQstMrk) = False Then
                                    styp = itg0
                                End If
                                Exit For
                            End If
                        Next
                        If urlc >= 0 Then dtt.Rows(urlc).Item("Frm") = url_fil
                        If cttl >= 0 Then dtt.Rows(cttl).Item("Ttl") = hrf_u_t_c(1)
                        If styp >= 0 Then dtt.Rows(styp).Item("Typ") = hrf_u_t_c(2)
                    Else
                        Dim udh0 As String = GetDirUrl(hrf_u_t_c(0))
                        Dim ChkNoFil0 As Boolean = True
                        For itg0 = 0 To UBound(ChkNoFil)
                            Dim url_dir As String = url0 & ChkNoFil(itg0)
                            If hrf_u_t_c(0) = url_dir Or udh0 = url_dir Then ChkNoFil0 = False : Exit For
                        Next
                        If ChkNoFil0 = True Then
                            Dim lvlrst As Integer = CInt(Val(dtt.Rows(idx).Item("Lvl")))
                            Dim chkL As String = "" & CStr(lvlrst + 1)
                            Dim chkN As String = "0"
                            If hrf_u_t_c(0).IndexOf(url0) <> 0 Then chkN = "1"
                            Dim chkD As String = "0"
                            If UrlTopDir <> "" Then
                                If New Uri(UrlTopDir).Host <> New Uri(hrf_u_t_c(0)).Host Then
                                    chkD = "1"
                                End If
                            Else
                                chkD = chkN
                            End If
                            If ChkNoOut = False Or chkN = "0" Or chkD = "0" Then _
                                AddDtUrl(dtt, hrf_u_t_c(0), udh0, hrf_u_t_c(1), hrf_u_t_c(2), chkN, chkL, url_fil, "", "", "", "", "")
                        End If
                    End If
                End If
                System.Windows.Forms.Application.DoEvents()
            Next

            ' Marks the slot finished on both the normal path and the error path, but not after a
            ' download error or a cancel, which return earlier.
            WebMulti.Success(idx)
            System.Windows.Forms.Application.DoEvents()

        Catch ex As Exception
            WebMulti.Success(idx)

            ' Any other failure while parsing marks the row "×" with the exception message.
            dtt.Rows(idx).Item("Sts") = "×"
            dtt.Rows(idx).Item("Err") = ex.Message
            WriteTraceLog("※※DownloadData Error : (URL)" & dtt.Rows(idx).Item("Url") & " : " & ex.Message, Nothing)
            System.Windows.Forms.Application.DoEvents()
        End Try
    End Sub

    ''' <summary>
    ''' Returns True for a "?" (when cgQst is set) or when the text after the last "." of the
    ''' decoded path equals a listed extension. For example, "/cgi/run.PL" gives "pl". A relative
    ''' address makes the Uri constructor throw.
    ''' </summary>
    Private Shared Function IsCgi(ByVal url As String, ByVal cgExt() As String, ByVal cgQst As Boolean) As Boolean
        Dim bol0 As Boolean = False

        If bol0 = False And cgQst = True Then
            If url.IndexOf("?") >= 0 Then bol0 = True
        End If

        If bol0 = False Then
            Dim udex As String = ""
            Dim uri0 As New Uri(url)
            Dim pat0 As String = System.Web.HttpUtility.UrlDecode(uri0.AbsolutePath)
            Dim itg0 As Integer = pat0.LastIndexOf(".")
            If itg0 >= 0 Then udex = pat0.Substring(itg0 + 1)
            Dim udex_lw As String = udex.ToLower
            For itg1 As Integer = 0 To UBound(cgExt)
                If udex_lw = cgExt(itg1) Then bol0 = True : Exit For
            Next
        End If

        Return bol0
    End Function

    Private Shared Function GetHoseiUrl(ByVal url As String, Optional ByVal res As Boolean = False) As String
        Dim sclassname As String = (New System.Diagnostics.StackTrace(False)).GetFrame(0).GetMethod.ReflectedType.FullName
        Dim sprocedure As String = (New System.Diagnostics.StackTrace(False)).GetFrame(0).GetMethod.Name

        Try
            Dim int0 As Integer = url.IndexOf("#")
            If int0 >= 0 Then url = url.Substring(0, int0)

            Dim uri As New Uri(url)
            If uri.Scheme = "file" Then
                url = System.Web.HttpUtility.UrlDecode(uri.AbsolutePath)
                url = url.Replace("//", "/")
                Dim str1 As String = url.Substring(url.Length - 1, 1)
                If str1 <> "/" And str1 <> "\" Then
                    If System.IO.Directory.Exists(url) Then url &= "/"
                End If
            Else
                url = uri.AbsoluteUri
                Dim int1 As Integer = (uri.Scheme & "://").Length
                If url.Substring(int1).IndexOf("//") >= 0 Then
                    Dim int2 As Integer = url.Length - int1
                    Dim int3 As Integer = url.Substring(int1).IndexOf("?")
                    If int3 >= 0 And int3 < int2 Then int2 = int3
                    int3 = url.Substring(int1).IndexOf("=")
                    If int3 >= 0 And int3 < int2 Then int2 = int3
                    url = url.Substring(0, int1) & url.Substring(int1, int2).Replace("//", "/") & url.Substring(int1 + int2)
                End If
                Dim pat0 As String = uri.AbsolutePath
                If res = True Then
                    If url.LastIndexOf(pat0) = url.Length - pat0.Length And _
                            pat0.IndexOf(".") < 0 And _
                            pat0.Substring(pat0.Length - 1, 1) <> "/" Then _
                        url = clsWebMultiThread.GetResponseUrl(url)
                End If
            End If
        Catch ex As Exception
            ' On error the start address (res set) is returned as far as it was processed; for
            ' a link the error is passed on, so that its caller blanks it.
            WriteTraceLog(sclassname & "." & sprocedure, ex)
            If res = False Then Throw
        End Try

        Return url
    End Function

    Private Shared Function GetDirUrl(ByVal url As String) As String
        Dim sclassname As String = (New System.Diagnostics.StackTrace(False)).GetFrame(0).GetMethod.ReflectedType.FullName
        Dim sprocedure As String = (New System.Diagnostics.StackTrace(False)).GetFrame(0).GetMethod.Name

        Dim vReturn As String

        Try
            vReturn = GetHoseiUrl(New Uri(New Uri(url), ".").AbsoluteUri, False)
        Catch ex As Exception
            WriteTraceLog(sclassname & "." & sprocedure, ex)
            GoTo ERR0
        End Try

        Return vReturn

ERR0:
        Return url
    End Function

    ''' <summary>
    ''' Replaces each "&lt;!--...--&gt;" with the same number of spaces, so positions in the text do
    ''' not move. For example, "a&lt;!--x--&gt;b" becomes "a", eight spaces and "b". A comment with
    ''' no end is blanked to the end of the text.
    ''' </summary>
    Private Shared Function DeleteComment(ByVal html As String) As String
        Dim sclassname As String = (New System.Diagnostics.StackTrace(False)).GetFrame(0).GetMethod.ReflectedType.FullName
        Dim sprocedure As String = (New System.Diagnostics.StackTrace(False)).GetFrame(0).GetMethod.Name

        Dim vReturn As String

        Try
            vReturn = html

            Dim int0 As Integer, int1 As Integer, int2 As Integer = 0
            Do While int2 < vReturn.Length
                int0 = vReturn.IndexOf("<!--", int2)
                If int0 >= 0 Then
                    int2 = int0 + 1
                    int1 = vReturn.IndexOf("-->", int2)
                    If int1 < 0 Then
                        int1 = vReturn.Length
                    Else
                        int1 += "-->".Length
                    End If
                    Dim html0 As String = ""
                    html0 = vReturn.Substring(0, int0) & _
                        New String(" "c, int1 - int0)
                    If int1 < vReturn.Length Then html0 &= vReturn.Substring(int1)
                    vReturn = html0
                    int2 = int1
                Else
                    Exit Do
                End If
            Loop
        Catch ex As Exception
            WriteTraceLog(sclassname & "." & sprocedure, ex)
            GoTo ERR0
        End Try

        Return vReturn

ERR0:
        Return html
    End Function

    ''' <summary>
    ''' Blanks the contents of each block of the named tag while keeping the tags themselves. A
    ''' match is an opening tag only when its nearest non-space character before it is "&lt;" and
    ''' its "&gt;" is not preceded by "/". The block ends at the "&lt;" of the next "&lt;/tag", with
    ''' spaces allowed around the slash, or at the end of the text. For example,
    ''' "&lt;script&gt;x()&lt;/script&gt;" keeps both tags and turns "x()" into three spaces.
    ''' </summary>
    Private Shared Function DeleteTag(ByVal html As String, ByVal tag As String) As String
        Dim sclassname As String = (New System.Diagnostics.StackTrace(False)).GetFrame(0).GetMethod.ReflectedType.FullName
        Dim sprocedure As String = (New System.Diagnostics.StackTrace(False)).GetFrame(0).GetMethod.Name

        Dim vReturn As String

        Try
            vReturn = html

            Dim htm, int1 As Integer
            Dim htn As Integer
            Dim tg0 As String, tg1 As String, tg2 As String, tgp As String
            Dim cns As Integer, int2 As Integer, int3 As Integer
            Dim rs0 As String, int4 As Integer, rs1 As Integer

            int1 = 0
            Do While int1 < vReturn.Length
                ' The lower-cased copy is refreshed each pass. Blanking keeps the length the same,
                ' so its positions still match vReturn.
                tg0 = vReturn.ToLower
                htm = tg0.IndexOf(tag, int1)
                If htm >= 0 Then
                    int1 = htm + tag.Length
                    tgp = vReturn.Substring(0, htm).TrimEnd : int2 = tgp.LastIndexOf("<")
                    int3 = vReturn.IndexOf(">", int1)
                    If int2 = tgp.Length - 1 AndAlso _
                            int3 >= 0 Then
                        tg1 = vReturn.Substring(0, int3).TrimEnd : int4 = tg1.LastIndexOf("/")
                        If int4 = tg1.Length - 1 Then int3 = -1
                    End If
                    If int2 = tgp.Length - 1 And int3 >= 0 Then
                        htm = int3 + 1
                        Do While int1 < vReturn.Length
                            htn = tg0.IndexOf(tag, int1)
                            If htn < 0 Then
                                htn = vReturn.Length
                                int1 = htn
                                Exit Do
                            End If
                            int1 = htn + tag.Length
                            tg2 = vReturn.Substring(0, htn).TrimEnd : cns = tg2.LastIndexOf("/")
                            If cns = tg2.Length - 1 Then
                                rs0 = vReturn.Substring(0, cns).TrimEnd : rs1 = tg2.LastIndexOf("<")
                                If rs1 = rs0.Length - 1 Then
                                    htn = rs1
                                    Exit Do
                                End If
                            End If
                        Loop
                        If htn - htm > 0 Then
                            Dim html0 As String = ""
                            html0 = vReturn.Substring(0, htm) & _
                                New String(" "c, htn - htm)
                            If htn < vReturn.Length Then html0 &= vReturn.Substring(htn)
                            vReturn = html0
                        End If
                    End If
                Else
                    Exit Do
                End If
            Loop
        Catch ex As Exception
            WriteTraceLog(sclassname & "." & sprocedure, ex)
            GoTo ERR0
        End Try

        Return vReturn

ERR0:
        Return html
    End Function

    ''' <summary>
    ''' Mode 0 treats the whole text as CSS. Any other mode blanks each style block found by the
    ''' same scan as DeleteTag and appends the img tags built from that block to the end of the
    ''' text, where the tag scan in GetAllUrl picks them up.
    ''' </summary>
    Private Shared Function ChgStyleImgTag(ByVal html As String, ByVal mode As Integer) As String
        Dim sclassname As String = (New System.Diagnostics.StackTrace(False)).GetFrame(0).GetMethod.ReflectedType.FullName
        Dim sprocedure As String = (New System.Diagnostics.StackTrace(False)).GetFrame(0).GetMethod.Name

        Dim vReturn As String

        Try
            vReturn = html
            Dim tag0 As String = "style"
            If mode <> 0 Then
                Dim htm, int1 As Integer
                Dim htn As Integer
                Dim tg0 As String, tg1 As String, tg2 As String, tgp As String
                Dim cns As Integer, int2 As Integer, int3 As Integer
                Dim rs0 As String, int4 As Integer, rs1 As Integer

                int1 = 0
                Do While int1 < vReturn.Length
                    tg0 = vReturn.ToLower
                    htm = tg0.IndexOf(tag0, int1)
                    If htm >= 0 Then
                        int1 = htm + tag0.Length
                        tgp = vReturn.Substring(0, htm).TrimEnd : int2 = tgp.LastIndexOf("<")
                        int3 = vReturn.IndexOf(">", int1)
                        If int2 = tgp.Length - 1 AndAlso _
                                int3 >= 0 Then
                            tg1 = vReturn.Substring(0, int3).TrimEnd : int4 = tg1.LastIndexOf("/")
                            If int4 = tg1.Length - 1 Then int3 = -1
                        End If
                        If int2 = tgp.Length - 1 And int3 >= 0 Then
                            htm = int3 + 1
                            Do While int1 < vReturn.Length
                                htn = tg0.IndexOf(tag0, int1)
                                If htn < 0 Then
                                    htn = vReturn.Length
                                    int1 = htn
                                    Exit Do
                                End If
                                int1 = htn + tag0.Length
                                tg2 = vReturn.Substring(0, htn).TrimEnd : cns = tg2.LastIndexOf("/")
                                If cns = tg2.Length - 1 Then
                                    rs0 = vReturn.Substring(0, cns).TrimEnd : rs1 = tg2.LastIndexOf("<")
                                    If rs1 = rs0.Length - 1 Then
                                        htn = rs1
                                        Exit Do
                                    End If
                                End If
                            Loop
                            If htn - htm > 0 Then
                                Dim html0 As String = ""
                                html0 = vReturn.Substring(0, htm) & _
                                    New String(" "c, htn - htm)
                                If htn < vReturn.Length Then html0 &= vReturn.Substring(htn)
                                Dim tg5 As String = ""
                                tg5 = vReturn.Substring(htm, htn - htm)
                                tg5 = ChgStyleImgTag_sub(tg5)
                                ' The text grows here, and the loop continues from int1, so the
                                ' appended img tags are passed over rather than re-read as style
                                ' blocks.
                                vReturn = html0 & tg5
                            End If
                        End If
                    Else
                        Exit Do
                    End If
                Loop
            Else
                vReturn = "" & ChgStyleImgTag_sub(vReturn)
            End If
        Catch ex As Exception
            WriteTraceLog(sclassname & "." & sprocedure, ex)
            GoTo ERR0
        End Try

        Return vReturn

ERR0:
        Return html
    End Function

    ''' <summary>
    ''' Keeps only url(...) values: each "(" whose preceding non-space text ends in "url",
    ''' case-insensitively, yields "&lt;img src=...&gt;" and a LF, and all other text is dropped.
    ''' For example, "background:url('bg.png')" becomes "&lt;img src='bg.png'&gt;". An unclosed "("
    ''' ends the scan without output.
    ''' </summary>
    Private Shared Function ChgStyleImgTag_sub(ByVal html As String) As String
        Dim sclassname As String = (New System.Diagnostics.StackTrace(False)).GetFrame(0).GetMethod.ReflectedType.FullName
        Dim sprocedure As String = (New System.Diagnostics.StackTrace(False)).GetFrame(0).GetMethod.Name

        Dim vReturn As String

        Try
            Dim html0 As String
            html0 = html
            Dim html1 As String = ""
            Dim int1 As Integer, int2 As Integer, int3 As Integer

            Dim str0 As String, str1 As String
            int1 = 0
            Do While int1 < html0.Length
                str0 = html0.ToLower
                int2 = str0.IndexOf("(", int1)
                If int2 >= 0 Then
                    int1 = int2 + 1
                    str1 = str0.Substring(0, int2).TrimEnd
                    int3 = str1.LastIndexOf("url")
                    If int3 = str1.Length - 3 Then
                        int2 += 1
                        Dim int4 As Integer = str0.IndexOf(")", int1)
                        If int4 < 0 Then
                            int1 = html0.Length
                        Else
                            int1 = int4 + 1
                        End If
                        If int4 - int2 > 0 Then
                            html1 &= ("<img src=" & html0.Substring(int2, int4 - int2) & ">" & vbLf)
                        End If
                    End If
                Else
                    Exit Do
                End If
            Loop
            vReturn = html1
        Catch ex As Exception
            WriteTraceLog(sclassname & "." & sprocedure, ex)
            GoTo ERR0
        End Try

        Return vReturn

ERR0:
        Return html
    End Function

    ''' <summary>
    ''' Trims the tag text and removes spaces after a leading "/" and before a trailing "/". For
    ''' example, "/ a" becomes "/a" and "br /" becomes "br/", which lets the "/a" and "/title"
    ''' checks match.
    ''' </summary>
    Private Shared Function TagTrim(ByVal src As String) As String
        Dim sclassname As String = (New System.Diagnostics.StackTrace(False)).GetFrame(0).GetMethod.ReflectedType.FullName
        Dim sprocedure As String = (New System.Diagnostics.StackTrace(False)).GetFrame(0).GetMethod.Name

        Dim vReturn As String
        vReturn = src

        Try
            vReturn = vReturn.Trim
            If vReturn <> "" AndAlso _
                vReturn.Substring(0, 1) = "/" Then _
                vReturn = "/" & vReturn.Substring(1).TrimStart
            If vReturn <> "" AndAlso _
                vReturn.Substring(vReturn.Length - 1, 1) = "/" Then _
                vReturn = vReturn.Substring(0, vReturn.Length - 1).TrimEnd & "/"
        Catch ex As Exception
            WriteTraceLog(sclassname & "." & sprocedure, ex)
        End Try

        Return vReturn
    End Function

    ''' <summary>
    ''' Reads one attribute value. It finds the first "&lt;tag1", case-insensitively, then the first
    ''' tag2 that follows whitespace, is followed by "=" and lies before that tag's "&gt;". A name
    ''' inside another name, such as "src" in "data-src", is skipped.
    ''' </summary>
    Private Shared Function GetOneUrl(ByVal url_fil As String, ByVal html As String, ByVal tag1 As String, ByVal tag2 As String) As String
        Dim sclassname As String = (New System.Diagnostics.StackTrace(False)).GetFrame(0).GetMethod.ReflectedType.FullName
        Dim sprocedure As String = (New System.Diagnostics.StackTrace(False)).GetFrame(0).GetMethod.Name

        Dim vReturn As String = ""

        Try
            Dim int0 As Integer, int1 As Integer, int2 As Integer, int3 As Integer, int5 As Integer
            Dim int6 As Integer, str0 As String, str1 As String
            int0 = html.ToLower.IndexOf("<" & tag1)
            If int0 >= 0 Then
                int5 = int0
                Do
                    int1 = html.ToLower.IndexOf(tag2, int5)
                    If int1 >= 0 Then
                        str1 = html.Substring(int1 - 1, 1).TrimStart
                        str0 = html.Substring(int1 + tag2.Length).TrimStart
                        If str1 = "" AndAlso _
                            str0.Length > 0 AndAlso _
                            str0.Substring(0, 1) = "=" Then Exit Do
                        int5 = int1 + 1
                    Else
                        Exit Do
                    End If
                Loop While True

                int6 = html.ToLower.IndexOf(">", int0)
                If int6 < 0 Then int6 = int1 + 1
                If int1 >= 0 And int1 > int0 And int1 < int6 Then
                    int0 = int1
                    If int0 >= 0 Then
                        int0 = int0 + tag2.Length
                        vReturn = html.Substring(int0)
                        vReturn = vReturn.TrimStart(" "c)
                        If vReturn.Substring(0, 1) <> "=" Then vReturn = ""
                        ' The value is cut at its matching quote, or at a space when unquoted, or
                        ' at ">" if that comes first, and is then HTML-decoded. Empty quotes give
                        ' "". For example, href="p.html?a=1&amp;b=2" yields "p.html?a=1&b=2". On
                        ' an exception the value built so far is returned after logging.
                        vReturn = vReturn.TrimStart("="c, " "c, "\"c, vbLf, vbTab)
                        Dim itx0 As String = vReturn.Substring(0, 1)
                        Dim itx1 As String = vReturn.Substring(0, 2)
                        If itx1 = "''" Or itx1 = """""" Or itx1 = "'""" Or itx1 = """'" Then
                            vReturn = ""
                        Else
                            vReturn = vReturn.TrimStart("'"c, """"c)
                        End If
                        int2 = vReturn.IndexOf(">")
                        If itx0 = """" Then
                            int3 = vReturn.IndexOf("""")
                            If int2 < 0 Or (int3 >= 0 And int2 > int3) Then int2 = int3
                        ElseIf itx0 = "'" Then
                            int3 = vReturn.IndexOf("'")
                            If int2 < 0 Or (int3 >= 0 And int2 > int3) Then int2 = int3
                        Else
                            int3 = vReturn.IndexOf(" ")
                            If int2 < 0 Or (int3 >= 0 And int2 > int3) Then int2 = int3
                        End If
                        If int2 >= 0 Then
                            vReturn = System.Web.HttpUtility.HtmlDecode(vReturn.Substring(0, int2).Trim)
                        Else
                            vReturn = ""
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            WriteTraceLog(sclassname & "." & sprocedure, ex)
            WriteTraceLog("※※Tagエラー：(HTML)" & html & "、(FROM URL)" & url_fil, Nothing)
        End Try

        Return vReturn
    End Function

    ''' <summary>
    ''' Returns True only when url1 is strictly shorter than url2. An existing row's Frm therefore
    ''' only ever changes to a shorter referring address.
    ''' </summary>
    Private Shared Function IsChgHomeUrl(ByVal url0, ByVal url1, ByVal url2) As Boolean
        Dim sclassname As String = (New System.Diagnostics.StackTrace(False)).GetFrame(0).GetMethod.ReflectedType.FullName
        Dim sprocedure As String = (New System.Diagnostics.StackTrace(False)).GetFrame(0).GetMethod.Name
        Try
            If url1.length < url2.length Then Return True
        Catch ex As Exception
            WriteTraceLog(sclassname & "." & sprocedure, ex)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Adds one row with the values in column order: Url, Dir, Ttl, Typ, Out, Lvl, Frm, Sts, Err,
    ''' Ctp, Uch, Etc. A duplicate Url violates the primary key and throws.
    ''' </summary>
    Private Shared Sub AddDtUrl(ByVal dt As DataTable, ByVal v0 As String, ByVal v1 As String, ByVal v2 As String, ByVal v3 As String, ByVal v4 As String, ByVal v5 As String, ByVal v6 As String, ByVal v7 As String, ByVal v8 As String, ByVal v9 As String, ByVal v10 As String, ByVal v11 As String)
        With dt.Rows
            .Add(v0, v1, v2, v3, v4, v5, v6, v7, v8, v9, v10, v11)
        End With
    End Sub

End Class
