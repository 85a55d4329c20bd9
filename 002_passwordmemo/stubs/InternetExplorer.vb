' Stand-in for Internet Explorer (SHDocVw, mshtml), a browser this machine lacks: the members that
' Class1 calls. Navigate loads the page (http or file); the document lists its <input> elements
' with their attributes; setAttribute stores a value; click on a submit or image input sends the
' named inputs of its form to the form's action and loads the answer. Nothing is shown.
Imports System.Text.RegularExpressions

Namespace Global.mshtml

    ''' <summary>
    ''' The flags parameters are accepted and ignored.
    ''' </summary>
    Public Interface IHTMLElement
        Function getAttribute(ByVal name As String, Optional ByVal flags As Integer = 0) As Object
        Sub setAttribute(ByVal name As String, ByVal value As Object, Optional ByVal flags As Integer = 1)
        Sub click()
    End Interface

    Public Interface IHTMLElementCollection
        Inherits IEnumerable
    End Interface

    ''' <summary>
    ''' One parsed input. Form is the attribute map of its enclosing form, or Nothing outside one.
    ''' All inputs of a form share that map by reference, which lets click find its siblings.
    ''' </summary>
    Friend Class InputElement
        Implements IHTMLElement
        ''' <summary>
        ''' Attribute names are case-insensitive, so getAttribute("NAME") finds name="x".
        ''' </summary>
        Friend ReadOnly Attributes As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Friend Form As Dictionary(Of String, String)
        Friend Browser As SHDocVw.InternetExplorer

        Public Function getAttribute(ByVal name As String, Optional ByVal flags As Integer = 0) As Object Implements IHTMLElement.getAttribute
            If Attributes.ContainsKey(name) Then Return Attributes(name)
            If name.ToLower = "type" Then Return "text"
            Return Nothing
        End Function

        Public Sub setAttribute(ByVal name As String, ByVal value As Object, Optional ByVal flags As Integer = 1) Implements IHTMLElement.setAttribute
            ' Adds or overwrites the attribute. A Nothing value is stored as an empty string.
            Attributes(name) = Convert.ToString(value)
        End Sub

        Public Sub click() Implements IHTMLElement.click
            Dim type As String = getAttribute("type").ToString.ToLower
            ' Only a submit or image input inside a form submits; any other click does nothing.
            If Form Is Nothing OrElse (type <> "submit" AndAlso type <> "image") Then Exit Sub
            Dim fields As New List(Of String)
            For Each e As InputElement In Browser.Document.Inputs
                Dim t As String = e.getAttribute("type").ToString.ToLower
                ' The sent fields are the named inputs of the same form, found by reference. Other
                ' submit/image buttons are left out and the clicked one is kept. For example,
                ' user, pass and the clicked login button give "user=a&pass=b&login=Go".
                If e.Form Is Form AndAlso e.Attributes.ContainsKey("name") AndAlso _
                        ((t <> "submit" AndAlso t <> "image") OrElse e Is Me) Then
                    fields.Add(Uri.EscapeDataString(e.Attributes("name")) & "=" & Uri.EscapeDataString(If(e.getAttribute("value"), "").ToString))
                End If
            Next
            ' The action is resolved against the current page URL. A missing action posts back to
            ' the page itself.
            Dim action As New Uri(Browser.Document.Url, If(Form.ContainsKey("action"), Form("action"), ""))
            Dim data As String = String.Join("&", fields.ToArray)
            If Form.ContainsKey("method") AndAlso Form("method").ToLower = "post" Then
                Browser.Load(action, data)
            Else
                Browser.Load(New Uri(action.GetLeftPart(UriPartial.Path) & "?" & data), Nothing)
            End If
        End Sub
    End Class

    Public Class HTMLDocument
        Friend Url As Uri
        Friend ReadOnly Inputs As New List(Of InputElement)

        ''' <summary>
        ''' A single regex pass reads form and input tags in document order. Each input takes the
        ''' form open at that point, and a closing tag resets it to Nothing.
        ''' </summary>
        Friend Sub New(ByVal url As Uri, ByVal html As String, ByVal browser As SHDocVw.InternetExplorer)
            Me.Url = url
            Dim form As Dictionary(Of String, String) = Nothing
            For Each tag As Match In Regex.Matches(html, "<(/?)(form|input)\b([^>]*)>", RegexOptions.IgnoreCase)
                Dim attributes As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
                ' An attribute is a name with an optional value in double, single or no quotes. A
                ' bare name gets "". Quotes are trimmed and entities decoded, so value="a&amp;b"
                ' becomes "a&b", and a later duplicate overwrites an earlier one.
                For Each a As Match In Regex.Matches(tag.Groups(3).Value, "([\w:-]+)(?:\s*=\s*(""[^""]*""|'[^']*'|[^\s>]+))?")
                    attributes(a.Groups(1).Value) = Net.WebUtility.HtmlDecode(a.Groups(2).Value.Trim(""""c, "'"c))
                Next
                If tag.Groups(2).Value.ToLower = "form" Then
                    form = If(tag.Groups(1).Value = "/", Nothing, attributes)
                Else
                    Dim e As New InputElement With {.Form = form, .Browser = browser}
                    For Each kv As KeyValuePair(Of String, String) In attributes
                        e.Attributes(kv.Key) = kv.Value
                    Next
                    Inputs.Add(e)
                End If
            Next
        End Sub

        Public Function getElementsByTagName(ByVal name As String) As IHTMLElementCollection
            ' Only "input", in any case, yields elements; any other tag name gets an empty
            ' collection. The collection wraps the document's own list.
            Return New ElementCollection(If(name.ToLower = "input", Inputs, New List(Of InputElement)))
        End Function

        Private Class ElementCollection
            Implements IHTMLElementCollection
            Private ReadOnly Items As List(Of InputElement)

            Public Sub New(ByVal items As List(Of InputElement))
                Me.Items = items
            End Sub

            Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
                Return Items.GetEnumerator()
            End Function
        End Class
    End Class

End Namespace

Namespace Global.SHDocVw

    Public Class InternetExplorer
        Public Property Visible As Boolean
        Public Property Busy As Boolean
        Public Property Document As mshtml.HTMLDocument

        ''' <summary>
        ''' New Uri needs an absolute URL here; a relative one throws. Navigate returns only when
        ''' the page has loaded.
        ''' </summary>
        Public Sub Navigate(ByVal url As String)
            Load(New Uri(url), Nothing)
        End Sub

        ' Ends the browser: its page is let go.
        Public Sub Quit()
            ' Document stays Nothing until the next Navigate.
            Document = Nothing
        End Sub

        ' Loads the page, posting data when it is given, and makes the answer the document.
        Friend Sub Load(ByVal url As Uri, ByVal data As String)
            ' Busy is True only while the call runs, and Finally resets it on failure too. A
            ' failed download leaves the previous Document in place and passes the exception to
            ' the caller.
            Busy = True
            Try
                Using client As New Net.WebClient
                    ' The answer is decoded as UTF-8 whatever charset the page declares.
                    client.Encoding = Text.Encoding.UTF8
                    Dim html As String
                    If data Is Nothing Then
                        html = client.DownloadString(url)
                    Else
                        ' The posted body is the form's url-encoded field string built by click.
                        client.Headers(Net.HttpRequestHeader.ContentType) = "application/x-www-form-urlencoded"
                        html = client.UploadString(url, data)
                    End If
                    Document = New mshtml.HTMLDocument(url, html, Me)
                End Using
            Finally
                Busy = False
            End Try
        End Sub
    End Class

End Namespace
