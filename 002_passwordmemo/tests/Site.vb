''' <summary>
''' A small web server on this machine for the tests: it serves the pages it is given by path
''' (404 for any other), whatever host the request names, and keeps the requests it received.
''' </summary>
Public Class Site
    Public ReadOnly Pages As New Dictionary(Of String, String)
    Public ReadOnly Received As New List(Of String)
    Public ReadOnly Port As Integer

    Public Sub New()
        Dim probe As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        probe.Start()
        Port = CType(probe.LocalEndpoint, Net.IPEndPoint).Port
        probe.Stop()
        Dim listener As New Net.HttpListener
        listener.Prefixes.Add("http://*:" & Port & "/")
        listener.Start()
        Dim serve As New Threading.Thread(
            Sub()
                Do
                    Dim ctx As Net.HttpListenerContext = listener.GetContext()
                    Dim body As String = New StreamReader(ctx.Request.InputStream).ReadToEnd()
                    SyncLock Received
                        Received.Add(ctx.Request.HttpMethod & " " & ctx.Request.Url.PathAndQuery & " " & body)
                    End SyncLock
                    Dim path As String = ctx.Request.Url.AbsolutePath
                    If Pages.ContainsKey(path) Then
                        Dim data() As Byte = Text.Encoding.UTF8.GetBytes(Pages(path))
                        ctx.Response.ContentType = "text/html; charset=utf-8"
                        ctx.Response.OutputStream.Write(data, 0, data.Length)
                    Else
                        ctx.Response.StatusCode = 404
                    End If
                    ctx.Response.Close()
                Loop
            End Sub)
        serve.IsBackground = True
        serve.Start()
    End Sub

    Public ReadOnly Property Url As String
        Get
            Return "http://127.0.0.1:" & Port
        End Get
    End Property
End Class
