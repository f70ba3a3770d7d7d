' A stand-in for the Microsoft sign-in service (login.microsoftonline.com) that BsMessage asks for an
' OAuth token before it sends mail through Exchange, because that service can't be had here. It listens
' on this machine only (the environment setting SolveZo_SignInAddress points BsMessage at it) and
' answers a posted client-credentials request (grant_type=client_credentials, client_id, client_secret,
' scope) on any tenant's path with a token: access_token, token_type, expires_in. A request without
' client_id or client_secret, or of another grant type, is refused (status 400).

Imports Newtonsoft.Json.Linq

''' <summary>
''' The token end point of the sign-in service.
''' </summary>
Public Class TokenService
    Private ReadOnly _listener As New HttpListener()

    Public Sub New(ByVal prefix As String)
        _listener.Prefixes.Add(prefix)
    End Sub

    ''' <summary>Argument: the address (default http://127.0.0.1:8088/).</summary>
    Public Shared Sub Main(ByVal args() As String)
        Dim service As New TokenService(If(args.Length > 0, args(0), "http://127.0.0.1:8088/"))
        service.Start()
        Console.WriteLine("Sign-in token stand-in listening until it is ended.")
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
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

        Dim form As Specialized.NameValueCollection
        Using reader As New StreamReader(ctx.Request.InputStream, Text.Encoding.UTF8)
            form = Web.HttpUtility.ParseQueryString(reader.ReadToEnd())
        End Using
        Dim reply As JObject
        If ctx.Request.HttpMethod <> "POST" OrElse form("grant_type") <> "client_credentials" Then
            ctx.Response.StatusCode = 400
            reply = New JObject From {{"error", "unsupported_grant_type"}}
        ElseIf String.IsNullOrEmpty(form("client_id")) OrElse String.IsNullOrEmpty(form("client_secret")) Then
            ctx.Response.StatusCode = 400
            reply = New JObject From {{"error", "invalid_client"}}
        Else
            ctx.Response.StatusCode = 200
            reply = New JObject From {{"token_type", "Bearer"}, {"expires_in", 3599}, {"access_token", Guid.NewGuid().ToString("N")}}
        End If
        Dim bytes = Text.Encoding.UTF8.GetBytes(reply.ToString(Newtonsoft.Json.Formatting.None))
        ctx.Response.ContentType = "application/json"
        ctx.Response.OutputStream.Write(bytes, 0, bytes.Length)
        ctx.Response.Close()
    End Sub
End Class
