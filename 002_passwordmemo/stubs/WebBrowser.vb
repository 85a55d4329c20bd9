' Stand-in for the WebBrowser control, which has no engine under Mono on this machine: the
' members frmReportHtml uses. Setting Url to a page loads it and shows its text without the tags.
Imports System.Text.RegularExpressions

Namespace Global.System.Windows.Forms

    Public Class WebBrowser
        Inherits TextBox
        Private _url As Uri

        Public Sub New()
            Multiline = True
            Me.ReadOnly = True
            ScrollBars = ScrollBars.Vertical
        End Sub

        Public Property Url As Uri
            Get
                Return _url
            End Get
            Set(ByVal value As Uri)
                _url = value
                If value Is Nothing OrElse Not value.IsAbsoluteUri Then Exit Property
                Using client As New Net.WebClient
                    client.Encoding = Global.System.Text.Encoding.UTF8
                    Dim html As String = client.DownloadString(value)
                    html = Regex.Replace(html, "<(br|/p|/h\d|/li|/title)\b[^>]*>", vbCrLf, RegexOptions.IgnoreCase)
                    Text = Net.WebUtility.HtmlDecode(Regex.Replace(html, "<[^>]*>", "")).Trim()
                End Using
            End Set
        End Property
    End Class

End Namespace
