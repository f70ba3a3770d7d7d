' A stand-in for the SolveZo cloud web API, because that service can't be had here. It listens on
' this machine only (the address stored as the API url of the async settings points at it) and
' keeps each chat SMS posted to /Cloud/v2/SendChatSMS, and each SMS posted to /Cloud/v2/SendSMS (the
' kiosk's help message to reception), as one JSON line in its messages file.

''' <summary>
''' The chat SMS end point of the cloud web API.
''' </summary>
Public Class CloudApi
    Private ReadOnly _listener As New HttpListener()
    Private ReadOnly _messagesFile As String
    Private ReadOnly _lock As New Object

    Public Sub New(ByVal prefix As String, ByVal messagesFile As String)
        _messagesFile = messagesFile
        _listener.Prefixes.Add(prefix)
    End Sub

    ''' <summary>Arguments: the messages file, then the address (default http://127.0.0.1:8087/).</summary>
    Public Shared Sub Main(ByVal args() As String)
        Dim api As New CloudApi(If(args.Length > 1, args(1), "http://127.0.0.1:8087/"), args(0))
        api.Start()
        Console.WriteLine("Cloud API stand-in listening; press Enter to stop.")
        Console.ReadLine()
        api.Stop()
    End Sub

    Public Sub Start()
        _listener.Start()
        _listener.BeginGetContext(AddressOf OnRequest, Nothing)
    End Sub

    Public Sub [Stop]()
        _listener.Close()
    End Sub

    Private Sub OnRequest(ByVal ar As IAsyncResult)
        Dim ctx As HttpListenerContext
        Try
            ctx = _listener.EndGetContext(ar)
        Catch ex As Exception
            Return
        End Try
        _listener.BeginGetContext(AddressOf OnRequest, Nothing)

        Dim reply As String
        If ctx.Request.HttpMethod = "POST" AndAlso (ctx.Request.Url.AbsolutePath = "/Cloud/v2/SendChatSMS" OrElse ctx.Request.Url.AbsolutePath = "/Cloud/v2/SendSMS") Then
            Dim body As String
            Using reader As New StreamReader(ctx.Request.InputStream, Text.Encoding.UTF8)
                body = reader.ReadToEnd().Replace(vbCr, "").Replace(vbLf, "")
            End Using
            Dim id As Integer
            SyncLock _lock
                File.AppendAllText(_messagesFile, body & Environment.NewLine)
                id = File.ReadAllLines(_messagesFile).Length
            End SyncLock
            ctx.Response.StatusCode = 200
            reply = "{""ID"":" & id & ",""Message"":""Sent"",""ResponseType"":0,""Data"":null}"
        Else
            ctx.Response.StatusCode = 404
            reply = "{""ResponseType"":1,""Message"":""Not found""}"
        End If
        Dim bytes = Text.Encoding.UTF8.GetBytes(reply)
        ctx.Response.ContentType = "application/json"
        ctx.Response.OutputStream.Write(bytes, 0, bytes.Length)
        ctx.Response.Close()
    End Sub
End Class
