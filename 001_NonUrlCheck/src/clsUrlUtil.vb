' Maps a web URL to a file path under a save directory and rewrites the URLs inside saved HTML or
' CSS so they point at local copies through relative paths. RelFilQue builds the relative file
' name and full path, and ChgLocalUrl uses it to locate the content, refusing paths that fall
' outside the save directory. ChgLocalUrl then decodes the bytes, applies the chgList replacements
' and then the topDir prefix replacement, and re-encodes the text in its original encoding.
' ReplaceUrl drives IndexOfUrl, which matches a URL even where the page writes "&" as an entity,
' and accepts a match only when it is bounded by the given delimiter strings.
Imports System.IO
Imports System.Text
Imports System.Web

Class clsUrlUtil
    Public Shared Sub RelFilQue(ByVal url As String, ByVal savDir As String, ByVal defIdx As String, _
                                ByRef rel_fil As String, ByRef rque1 As String, ByRef rque2 As String, _
                                ByRef fpath As String)
        ' Only the Query part is taken from the Uri; a relative or malformed url throws here.
        Dim uri As New Uri(url)
        rel_fil = HttpToLocal(url)
        rel_fil = HttpUtility.UrlDecode(rel_fil)
        ' The trailing "/" test looks at the whole string, query included, so "h/p/?x" gets no
        ' default index.
        If rel_fil.Substring(rel_fil.Length - 1, 1) = "/" Then
            rel_fil = rel_fil & defIdx
        End If
        rque1 = uri.Query
        rque2 = QueryToLocal(rque1)
        If rque1 <> rque2 Then
            ' rel_fil is decoded already, so the query is replaced in its decoded form.
            rel_fil = Replace(rel_fil, HttpUtility.UrlDecode(rque1), HttpUtility.UrlDecode(rque2))
        End If
        fpath = savDir & "\" & rel_fil
        fpath = Replace(fpath, "/", "\")
        ' Collapses the doubled separator that the join produces when savDir already ends with
        ' "\".
        fpath = Replace(fpath, "\\", "\")
    End Sub

    Public Shared Function ChgLocalUrl(ByVal url As String, ByVal topDir As String, ByVal savDir As String, _
                                       ByVal defIdx As String, ByVal dat As Byte(), ByVal ctp As String, _
                                       ByVal chgList As Collection) As Byte()
        Dim bufs As Byte() = dat
        ' The full form is needed because the loop below compares it as a string with
        ' DirectoryInfo.FullName.
        savDir = Path.GetFullPath(savDir)
        Dim uri As New Uri(url)
        Dim rel_fil As String = ""
        Dim rque1 As String = ""
        Dim rque2 As String = ""
        Dim fpath As String = ""
        RelFilQue(url, savDir, defIdx, rel_fil, rque1, rque2, fpath)
        ' A URL whose path climbs out of savDir, for example through "..", gets back its input
        ' bytes untouched, and no file is read or written.
        If Not IsInsideDir(fpath, savDir) Then
            Return bufs
        End If
        If dat IsNot Nothing Or File.Exists(fpath) Then
            '------------------------------ 相対位置 ------------------------------
            Dim strRel As String = ""
            Dim dirp As String = Path.GetDirectoryName(fpath)
            Dim dirinfo As DirectoryInfo = New DirectoryInfo(dirp)
            ' Adds one "../" for each directory level between the file and savDir. For
            ' savDir\example.com\a\index.html this gives "../../", which prefixes every relative
            ' replacement below.
            While savDir <> dirinfo.FullName
                strRel &= "../"
                dirinfo = dirinfo.Parent
            End While
            '------------------------------ 読み込み ------------------------------
            Dim freedat As Boolean = False
            ' With no bytes supplied, the file is read from disk, and freedat records that any
            ' change must be written back to it.
            If dat Is Nothing Then
                dat = ReadBinary_A(fpath)
                bufs = dat
                freedat = True
            End If
            '------------------------------ デコード ------------------------------
            Dim content As String = ""
            ' The same code string later picks the encoder, so the rewritten bytes keep the
            ' input's encoding. A code matching none of the six branches leaves content empty, and
            ' the bytes are returned unchanged.
            Dim tp As String = modJUDG.JudgeCode(dat, True)
            If tp = "SJIS" Then
                content = Encoding.GetEncoding("SHIFT-JIS").GetString(dat)
            ElseIf tp = "JIS" Then
                content = Encoding.GetEncoding("ISO-2022-JP").GetString(dat)
            ElseIf tp = "EUC" Then
                content = Encoding.GetEncoding("EUC-JP").GetString(dat)
            ElseIf tp = "UNICODE" Then
                content = Encoding.GetEncoding("UNICODE").GetString(dat)
            ElseIf tp = "UTF7" Then
                content = Encoding.GetEncoding("UTF-7").GetString(dat)
            ElseIf tp = "UTF8" Then
                content = Encoding.GetEncoding("UTF-8").GetString(dat)
            End If
            '----------------------------- URL修正 -----------------------------
            Dim sdir As String = content
            If sdir <> "" Then
                If Not chgList Is Nothing Then
                    Dim n As Integer
                    ' chgList is a 1-based Collection whose items hold a flag, a source URL and a
                    ' replacement. With flag "1", dstStr is inserted as it is and "/" also counts
                    ' as a left delimiter; otherwise dstStr is prefixed with strRel.
                    For n = 1 To chgList.Count
                        Dim chkCol As String = chgList(n)(0)
                        Dim srcUrl As String = chgList(n)(1)
                        Dim dstStr As String = chgList(n)(2)
                        ' ctp is tested by substring, so any type containing "html" or "css"
                        ' qualifies; other types get no replacements at all.
                        If ctp.IndexOf("html") >= 0 Then
                            If chkCol = "1" Then
                                sdir = ReplaceUrl(sdir, srcUrl, dstStr, _
                                    New String() {"=""", "='", "=", "/"}, _
                                    New String() {"""", "'", ">", " "})
                            Else
                                sdir = ReplaceUrl(sdir, srcUrl, strRel & dstStr, _
                                    New String() {"=""", "='", "="}, _
                                    New String() {"""", "'", ">", " "})
                            End If
                        ElseIf ctp.IndexOf("css") >= 0 Then
                            If chkCol = "1" Then
                                sdir = ReplaceUrl(sdir, srcUrl, dstStr, _
                                    New String() {"(""", "('", "(", "/"}, _
                                    New String() {""")", "')", ")"})
                            Else
                                sdir = ReplaceUrl(sdir, srcUrl, strRel & dstStr, _
                                    New String() {"(""", "('", "("}, _
                                    New String() {""")", "')", ")"})
                            End If
                        End If
                    Next
                End If
                Dim sdirTo As String = HttpToLocal(topDir)
                If ctp.IndexOf("html") >= 0 Then
                    sdir = ReplaceUrl(sdir, topDir, strRel & sdirTo, _
                                      New String() {"=""", "='", "="}, _
                                      New String() {})
                ElseIf ctp.IndexOf("css") >= 0 Then
                    sdir = ReplaceUrl(sdir, topDir, strRel & sdirTo, _
                                      New String() {"(""", "('", "("}, _
                                      New String() {})
                End If
                ' Re-encoding only when the text changed means unchanged content comes back as the
                ' very same byte array.
                If sdir <> content Then
                    If tp = "SJIS" Then
                        bufs = Encoding.GetEncoding("SHIFT-JIS").GetBytes(sdir)
                    ElseIf tp = "JIS" Then
                        bufs = Encoding.GetEncoding("ISO-2022-JP").GetBytes(sdir)
                    ElseIf tp = "EUC" Then
                        bufs = Encoding.GetEncoding("EUC-JP").GetBytes(sdir)
                    ElseIf tp = "UNICODE" Then
                        bufs = Encoding.GetEncoding("UNICODE").GetBytes(sdir)
                    ElseIf tp = "UTF7" Then
                        bufs = Encoding.GetEncoding("UTF-7").GetBytes(sdir)
                    ElseIf tp = "UTF8" Then
                        bufs = Encoding.GetEncoding("UTF-8").GetBytes(sdir)
                    End If
                End If
            End If
            ' Caller-supplied bytes are only returned, never written; a file read from disk is
            ' overwritten only when it changed.
            If freedat And sdir <> content Then
                WriteBinary_A(fpath, bufs)
            End If
        End If
        Return bufs
    End Function

    ''' <summary>
    ''' The appended separator stops a sibling such as "C:\save2" from counting as inside "C:\save".
    ''' The prefix test ignores case.
    ''' </summary>
    Private Shared Function IsInsideDir(ByVal fpath As String, ByVal baseDir As String) As Boolean
        Dim full As String = Path.GetFullPath(fpath)
        Dim root As String = Path.GetFullPath(baseDir)
        If Not root.EndsWith(Path.DirectorySeparatorChar.ToString()) Then
            root &= Path.DirectorySeparatorChar.ToString()
        End If
        Return full.StartsWith(root, StringComparison.OrdinalIgnoreCase)
    End Function

    ''' <summary>
    ''' Nothing or "" comes back as it is. Each character that Windows forbids in file names becomes
    ''' "_". Anything over 32 characters is cut to 32 plus "...", so the result is at most 35
    ''' characters.
    ''' </summary>
    Public Shared Function QueryToLocal(ByVal url As String) As String
        If Not url Is Nothing AndAlso url <> "" Then
            url = Replace(url, "?", "_")
            url = Replace(url, ":", "_")
            url = Replace(url, "/", "_")
            url = Replace(url, "\", "_")
            url = Replace(url, "&", "_")
            url = Replace(url, "<", "_")
            url = Replace(url, ">", "_")
            url = Replace(url, """", "_")
            url = Replace(url, "|", "_")
            If url.Length > 32 Then
                url = url.Substring(0, 32) & "..."
            End If
        End If
        Return url
    End Function

    Public Shared Function HttpToLocal(ByVal url As String) As String
        If Not url Is Nothing AndAlso url <> "" Then
            If url.ToLower.IndexOf("http://") = 0 Then
                url = url.Substring("http://".Length)
            ElseIf url.ToLower.IndexOf("file://") = 0 Then
                url = url.Substring("file://".Length)
            ElseIf url.ToLower.IndexOf("https://") = 0 Then
                url = url.Substring("https://".Length)
            End If
            While url.Substring(0, 1) = "/" Or url.Substring(0, 1) = "\"
                url = url.Substring(1)
            End While
            If url.Substring(1, 1) = ":" Then
                url = url.Substring(2)
            End If
            While url.Substring(0, 1) = "/" Or url.Substring(0, 1) = "\"
                url = url.Substring(1)
            End While
        End If
        Return url
    End Function

    Public Shared Function ReplaceUrl(ByVal htm_org As String, _
                            ByVal src As String, ByVal dst As String, _
                                        ByVal sep1 As String(), ByVal sep2 As String()) As String
        Dim htm As New StringBuilder(htm_org)
        Dim cut As New StringBuilder(src)
        Dim lll As Integer = 0
        Dim stp As Integer = 0
        ' lll receives the matched length, which exceeds src.Length when entities were matched.
        Dim pos As Integer = IndexOfUrl(htm, cut, stp, lll)
        Dim pp As String
        Dim ss As String
        Do Until pos < 0
            ' A rejected match is skipped by resuming the search just past it.
            stp = pos + lll
            Dim cut_ok As Boolean = False
            Dim i As Integer
            For i = 0 To UBound(sep1)
                Dim seplen As Integer = sep1(i).Length
                pp = htm.ToString(0, pos)
                ss = pp.TrimEnd
                If pp.Length >= seplen Then
                    pp = pp.Substring(pp.Length - seplen, seplen)
                End If
                If ss.Length >= seplen Then
                    ss = ss.Substring(ss.Length - seplen, seplen)
                End If
                If pp = sep1(i) Or ss = sep1(i) Then
                    cut_ok = True
                    Exit For
                End If
            Next
            If cut_ok Then
                ' An empty sep2 leaves cut_ok True, so only the left delimiter is checked.
                If UBound(sep2) >= 0 Then cut_ok = False
                For i = 0 To UBound(sep2)
                    Dim seplen As Integer = sep2(i).Length
                    pp = htm.ToString(pos + lll, htm.Length - (pos + lll))
                    ss = pp.TrimStart
                    If pp.Length >= seplen Then
                        pp = pp.Substring(0, seplen)
                    End If
                    If ss.Length >= seplen Then
                        ss = ss.Substring(0, seplen)
                    End If
                    If pp = sep2(i) Or ss = sep2(i) Then
                        cut_ok = True
                        Exit For
                    End If
                Next
            End If
            If cut_ok Then
                htm.Remove(pos, lll)
                htm.Insert(pos, dst)
                ' Searching resumes after the inserted text, so a dst that contains src is not
                ' matched again.
                stp = pos + dst.Length
            End If
            pos = IndexOfUrl(htm, cut, stp, lll)
        Loop
        Return htm.ToString
    End Function

    ''' <summary>
    ''' Compares src with the text character by character from each start position from stp onward,
    ''' and returns the first start or -1. An empty src never matches, which keeps ReplaceUrl from
    ''' looping forever.
    ''' </summary>
    Public Shared Function IndexOfUrl(ByVal html_org As StringBuilder, ByVal src As StringBuilder, ByVal stp As Integer, ByRef lll As Integer) As Integer
        Dim i As Integer, j As Integer, rr As Integer
        Dim c As Char
        For i = stp To html_org.Length - 1
            ' src.Length is the shortest possible match, so fewer remaining characters cannot
            ' match.
            If html_org.Length - i < src.Length Then Exit For
            j = i
            Dim f As Boolean = False
            For rr = 0 To src.Length - 1
                ' Needed because an entity advances j further than rr, which can run past the end.
                If j >= html_org.Length Then Exit For
                c = html_org.Chars(j)
                If c = "&" Then
                    Dim ls As String
                    Dim le As Integer = 10
                    ' Only an entity whose ";" lies within 10 characters, "&" included, is treated
                    ' as one character.
                    If le > html_org.Length - j Then le = html_org.Length - j
                    ls = html_org.ToString(j, le)
                    Dim ff As Integer = ls.IndexOf(";")
                    If ff >= 0 Then
                        ' An entity such as "&amp;" is decoded and compared as one character, so a
                        ' source URL with "&" still matches its escaped form in the page. j jumps
                        ' to the ";", so the match in the page is longer than src. Example:
                        ' "x=1&y=2" matches "x=1&amp;y=2" with lll = 11.
                        j = j + ff
                        c = HttpUtility.HtmlDecode(ls).Substring(0, 1)
                    End If
                End If
                If c = src.Chars(rr) Then
                    j += 1
                    f = True
                Else
                    f = False
                    Exit For
                End If
            Next
            If f Then
                lll = j - i
                Return i
            End If
        Next
        Return -1
    End Function

    ''' <summary>
    ''' Reads the whole file with a single Read call. An empty file gives an empty array, since the
    ''' bounds become 0 To -1. Errors are thrown again, and the Finally block closes the reader and
    ''' the stream either way.
    ''' </summary>
    Public Shared Function ReadBinary_A(ByVal fpath As String) As Byte()
        Dim w As Byte() = New Byte() {}
        Dim bs As Stream = Nothing
        Dim br As BinaryReader = Nothing
        Try
            bs = File.Open(fpath, FileMode.Open, FileAccess.Read)
            br = New BinaryReader(bs)
            ReDim w(0 To bs.Length - 1)
            br.Read(w, 0, w.Length)
        Catch ex As Exception
            Throw ex
        Finally
            If Not br Is Nothing Then br.Close()
            If Not bs Is Nothing Then bs.Close()
        End Try
        Return w
    End Function

    ''' <summary>
    ''' FileMode.Create replaces an existing file or creates a new one. The folder must already
    ''' exist.
    ''' </summary>
    Public Shared Sub WriteBinary_A(ByVal fpath As String, ByVal dt As Byte())
        Dim bs As Stream = Nothing
        Dim bw As BinaryWriter = Nothing
        Try
            bs = File.Open(fpath, FileMode.Create, FileAccess.Write)
            bw = New BinaryWriter(bs)
            bw.Write(dt)
        Catch ex As Exception
            Throw ex
        Finally
            If Not bw Is Nothing Then bw.Close()
            If Not bs Is Nothing Then bs.Close()
        End Try
    End Sub

End Class
