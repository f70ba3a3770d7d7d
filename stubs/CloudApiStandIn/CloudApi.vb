' A stand-in for the SolveZo cloud web API, because that service can't be had here. It listens on
' this machine only (the address stored as the API url of the async settings points at it) and
' serves the calls of CloudManager: each chat SMS and SMS posted is kept as one JSON line in its
' messages file; companies registered with SaveCompany, and the rows uploaded with Update, are
' kept in the store file beside it (messages file & ".cloud.json"), and Commit answers from them.

Imports Newtonsoft.Json.Linq

''' <summary>
''' The end points of the cloud web API that the programs call.
''' </summary>
Public Class CloudApi
    Private ReadOnly _listener As New HttpListener()
    Private ReadOnly _messagesFile As String
    Private ReadOnly _storeFile As String
    Private ReadOnly _store As JObject
    Private ReadOnly _lock As New Object

    Public Sub New(ByVal prefix As String, ByVal messagesFile As String)
        _messagesFile = messagesFile
        _storeFile = messagesFile & ".cloud.json"
        _store = If(File.Exists(_storeFile), JObject.Parse(File.ReadAllText(_storeFile)),
                    New JObject From {{"Companies", New JObject}, {"Tables", New JObject}, {"Version", 0}})
        _listener.Prefixes.Add(prefix)
    End Sub

    ''' <summary>Arguments: the messages file, then the address (default http://127.0.0.1:8087/).</summary>
    Public Shared Sub Main(ByVal args() As String)
        Dim api As New CloudApi(If(args.Length > 1, args(1), "http://127.0.0.1:8087/"), args(0))
        api.Start()
        Console.WriteLine("Cloud API stand-in listening until it is ended.")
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

        Dim body As String
        Using reader As New StreamReader(ctx.Request.InputStream, Text.Encoding.UTF8)
            body = reader.ReadToEnd().Replace(vbCr, "").Replace(vbLf, "")
        End Using
        Dim reply As JObject = Nothing
        If ctx.Request.HttpMethod = "POST" Then
            SyncLock _lock
                reply = Answer(ctx.Request.Url.AbsolutePath, body)
                If reply IsNot Nothing Then File.WriteAllText(_storeFile, _store.ToString())
            End SyncLock
        End If
        If reply Is Nothing Then
            ctx.Response.StatusCode = 404
            reply = Response(1, "Not found")
        Else
            ctx.Response.StatusCode = 200
        End If
        Dim bytes = Text.Encoding.UTF8.GetBytes(reply.ToString(Newtonsoft.Json.Formatting.None))
        ctx.Response.ContentType = "application/json"
        ctx.Response.OutputStream.Write(bytes, 0, bytes.Length)
        ctx.Response.Close()
    End Sub

    ''' <summary>
    ''' A ResponseModel: ResponseType 0 success, 1 error, 2 the cloud ID is taken.
    ''' </summary>
    Private Shared Function Response(ByVal type As Integer, ByVal message As String, Optional ByVal id As Long = 0, Optional ByVal data As String = Nothing) As JObject
        Return New JObject From {{"ID", id}, {"Message", message}, {"ResponseType", type}, {"Data", data}}
    End Function

    ''' <summary>
    ''' The answer to a call, or Nothing for a path the API does not have.
    ''' </summary>
    Private Function Answer(ByVal path As String, ByVal body As String) As JObject
        Select Case path
            Case "/Cloud/v2/SendChatSMS", "/Cloud/v2/SendSMS"
                File.AppendAllText(_messagesFile, body & Environment.NewLine)
                Return Response(0, "Sent", File.ReadAllLines(_messagesFile).Length)

            Case "/Cloud/v2/SaveCompany"
                ' A company is known by its cloud ID; a new company (ID 0) can't take one that is
                ' registered already. The answer carries the company's number.
                Dim company As JObject = JObject.Parse(body)
                Dim companies As JObject = CType(_store("Companies"), JObject)
                Dim cloudId As String = CStr(company("CloudID"))
                Dim known As JObject = CType(companies(cloudId), JObject)
                If known IsNot Nothing AndAlso CLng(company("ID")) <> CLng(known("ID")) Then Return Response(2, "Cloud ID not available")
                company("ID") = If(known Is Nothing, companies.Count + 1, CLng(known("ID")))
                companies(cloudId) = company
                Return Response(0, "Saved", CLng(company("ID")))

            Case "/Cloud/v2/Update"
                ' Each row is kept under its unique id with a new cloud row version.
                Dim update As JObject = JObject.Parse(body)
                Dim cloudId As String = CStr(update("CloudID"))
                If _store("Companies")(cloudId) Is Nothing Then Return Response(1, "Unknown cloud ID")
                Dim tables As JObject = CType(_store("Tables"), JObject)
                If tables(cloudId) Is Nothing Then tables(cloudId) = New JObject
                Dim tableName As String = CStr(update("TableName"))
                If tables(cloudId)(tableName) Is Nothing Then tables(cloudId)(tableName) = New JObject
                For Each row As JObject In update("Rows")
                    _store("Version") = CLng(_store("Version")) + 1
                    row("SyncRowVersion") = _store("Version")
                    tables(cloudId)(tableName)(CStr(row.GetValue("uniqueGUID", StringComparison.OrdinalIgnoreCase))) = row
                Next
                Return Response(0, "Updated")

            Case "/Cloud/v2/Commit"
                ' The rows of each table whose cloud row version is above the caller's last one.
                Dim commit As JObject = JObject.Parse(body)
                Dim cloudId As String = CStr(commit("CloudID"))
                If _store("Companies")(cloudId) Is Nothing Then Return Response(1, "Unknown cloud ID")
                Dim last As JObject = CType(commit("LastSyncRowVersion"), JObject)
                Dim result As New JObject
                Dim tables As JObject = CType(If(_store("Tables")(cloudId), New JObject), JObject)
                For Each table As JProperty In tables.Properties()
                    Dim given As JToken = If(last Is Nothing, Nothing, last.GetValue(table.Name, StringComparison.OrdinalIgnoreCase))
                    Dim since As Long = If(given Is Nothing, 0, CLng(given))
                    Dim rows As New JArray(CType(table.Value, JObject).Properties().Select(Function(r) r.Value).Where(Function(r) CLng(r("SyncRowVersion")) > since))
                    If rows.Count > 0 Then result(table.Name) = rows
                Next
                Return Response(0, "Committed", 0, result.ToString(Newtonsoft.Json.Formatting.None))
        End Select
        Return Nothing
    End Function
End Class
