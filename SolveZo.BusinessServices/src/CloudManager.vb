Imports SolveZo.BusinessObjects
Imports System.Net.Http
Imports System.Text
Imports Newtonsoft.Json

''' <summary>
''' Client of the SolveZo cloud web API at CloudURL, the address stored with the async settings:
''' company registration, SMS and chat SMS, and the two-way sync of the async tables. Every call
''' posts JSON and reads a ResponseModel back; a failed HTTP status comes back as an Error response.
''' </summary>
Public Class CloudManager

    Private Shared ReadOnly UploadTables As String() = {"location", "user", "host", "visitor", "visitoccasion", "group", "grouplocation",
        "grouprolecommand", "usergroup", "userlocation", "userrolecommand", "question", "survey", "surveylocation", "surveytoquestions",
        "visitorsurveyhistory"}
    Private Const DefaultBatchSize As String = "100"

    Private _company As CloudCompanySetting

    Public Sub New(ByVal company As CloudCompanySetting)
        _company = company
    End Sub

    ''' <summary>
    ''' The API address part of the stored "address#batchsize" text; empty when none is stored.
    ''' </summary>
    Public Shared ReadOnly Property CloudURL() As String
        Get
            Return GetApiParts()(0).TrimEnd("/"c)
        End Get
    End Property

    Public Shared Function SaveCompany(ByVal company As CloudCompanySetting) As ResponseModel
        Return Post("/Cloud/v2/SaveCompany", company)
    End Function

    Public Function SendSMS(ByVal sms As SendSMS) As ResponseModel
        Return Post("/Cloud/v2/SendSMS", sms)
    End Function

    Public Function SendChatSMS(ByVal message As CloudMessage) As ResponseModel
        Return Post("/Cloud/v2/SendChatSMS", message)
    End Function

    ''' <summary>
    ''' Uploads the changed rows table by table, in batches of the stored size, and marks each
    ''' accepted batch as synced. Stops at the first Error response and returns it.
    ''' </summary>
    Public Function Update(ByVal globalSettings As SolveZoGlobalSettings) As ResponseModel
        Dim batchSize As String = GetApiParts()(1)
        Dim response As New ResponseModel With {.ResponseType = ResponseTypes.Success}
        For Each tableName As String In UploadTables
            Dim changed As New BsAsyncGetChangedDataTable(tableName, batchSize)
            changed.Execute()
            If changed.Result Is Nothing OrElse changed.Result.Rows.Count = 0 Then Continue For
            response = Post("/Cloud/v2/Update", New With {.CloudID = _company.CloudID, .TableName = tableName, .Rows = changed.Result})
            If response.ResponseType = ResponseTypes.Error Then Return response
            Dim synced As New BsAsyncUpdateSyncRowVersion(changed.Result, tableName)
            synced.Execute()
        Next
        Return response
    End Function

    ''' <summary>
    ''' Fetches the rows changed in the cloud since the last synced row versions and applies them
    ''' table by table. The response Data holds the tables as JSON, keyed by table name.
    ''' </summary>
    Public Sub Commit(ByVal globalSettings As SolveZoGlobalSettings)
        Dim last As New BsAsyncGetLastSyncRowVersion
        last.Execute()
        Dim response As ResponseModel = Post("/Cloud/v2/Commit", New With {.CloudID = _company.CloudID, .LastSyncRowVersion = last.Result})
        If response.ResponseType = ResponseTypes.Error OrElse String.IsNullOrEmpty(response.Data) Then Return
        Dim tables As Dictionary(Of String, DataTable) = JsonConvert.DeserializeObject(Of Dictionary(Of String, DataTable))(response.Data)
        For Each pair As KeyValuePair(Of String, DataTable) In tables
            Dim apply As New BsAsyncUpdateSyncTable(pair.Key, pair.Value)
            apply.Execute()
        Next
    End Sub

    Private Shared Function GetApiParts() As String()
        Dim text As String = BsAsyncGetAPIurl.GetSyncRowVersion()
        Dim parts As String() = If(text, String.Empty).Split("#"c)
        Dim size As String = If(parts.Length > 1 AndAlso parts(1).Trim <> String.Empty, parts(1).Trim, DefaultBatchSize)
        Return New String() {parts(0).Trim, size}
    End Function

    Private Shared Function Post(ByVal path As String, ByVal body As Object) As ResponseModel
        Using client As New HttpClient()
            Dim content As New StringContent(JsonConvert.SerializeObject(body), Encoding.UTF8, "application/json")
            Using reply As HttpResponseMessage = client.PostAsync(CloudURL & path, content).Result
                Dim text As String = reply.Content.ReadAsStringAsync().Result
                If Not reply.IsSuccessStatusCode Then
                    Return New ResponseModel With {.ResponseType = ResponseTypes.Error, .Message = CInt(reply.StatusCode).ToString & " " & text}
                End If
                Return JsonConvert.DeserializeObject(Of ResponseModel)(text)
            End Using
        End Using
    End Function

End Class
