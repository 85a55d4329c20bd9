' Crawls the start address given on the command line with NonUrlCheck.dll, prints the table,
' and saves the site (with relative links) when a folder is given.
' Usage: NonUrlCheckExample.exe <start address> [save folder]
Module Program
    Sub Main(ByVal args() As String)
        If args.Length > 1 Then
            UrlCheckClass.WebSaveFolder = args(1)
            UrlCheckClass.SaveRelPath = True
        End If

        Dim dtt As DataTable = UrlCheckClass.InitDtUrl(args(0), Nothing)
        Dim idx As Integer = 0
        Do While idx < dtt.Rows.Count
            UrlCheckClass.GetAllUrl(dtt, idx)
            idx += 1
        Loop
        UrlCheckClass.Terminate()

        Console.WriteLine("Sts" & vbTab & "Typ" & vbTab & "Lvl" & vbTab & "Url" & vbTab & "Ttl" & vbTab & "Frm" & vbTab & "Err")
        For Each r As DataRow In dtt.Rows
            Console.WriteLine(r("Sts") & vbTab & r("Typ") & vbTab & r("Lvl") & vbTab & r("Url") & vbTab & r("Ttl") & vbTab & r("Frm") & vbTab & r("Err"))
        Next
    End Sub
End Module
