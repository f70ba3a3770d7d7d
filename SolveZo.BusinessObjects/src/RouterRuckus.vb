' Manages guest passes on a controller through its JSON web API. GetResponse computes the pass
' validity in days and whole hours and fills the request template with visitor data, the generated
' password and dates. Depending on the request type, it then posts the result to
' guestpass/generate for Login or sends it as a DELETE to guestpass/{WifiExternallyID} for Logout.
' Both calls go through SendHTTPReguest, which first fetches a fresh service ticket from
' /serviceTicket with the connection's user name and password and appends it to the URL as a query
' parameter. Any exception ends in a failed RouterResponse carrying the error text.
Imports Alnovik.BusinessServices
Imports System.Xml
Imports System.Text
Imports System.ComponentModel

Public Class RouterRuckus
    Inherits RouterGeneralJSON
    Private Const _id As String = "_ruckuJason4365trtgwert6546546"
    Public Sub New()
    End Sub

    Public Overrides ReadOnly Property Name() As String
        Get
            Return "Ruckus - JSON (Post, UTF8)"
        End Get
    End Property

    Public Overrides ReadOnly Property ID() As String
        Get
            Return _id
        End Get
    End Property

    Public Overrides Function GetResponse(ByVal visitOccasion As VisitOccasion, ByVal globalSettings As SolveZoGlobalSettings, ByVal type As RequestCommandType) As RouterResponse
        Dim response As New RouterResponse
        Dim NewWIFIUserName As String = RouterHandler.CreateRandomCharter(Connection.GeneratedUserNameLength)
        ' The password comes from the same letter generator and user-name length setting as the
        ' user name.
        Dim NewWIFIPassWord As String = RouterHandler.CreateRandomCharter(Connection.GeneratedUserNameLength)
        Dim requestQuery As String = RequestCommand(type).Replace("#NEWLINE#", " ")
        Dim indexCounter = 0

        Try

            '========Get From Visitor Days=========
            Dim newVisitStartDate As String = DateTime.Now.ToString("MM/dd/yyyy HH:mm", System.Globalization.CultureInfo.InvariantCulture)
            Dim newVisitEndDate As String = String.Empty
            Dim validDays As Integer = 0
            ' With ForceManualLogOut and no ValidToTime, the end date stays empty and validDays
            ' and validHours stay 0. Without ForceManualLogOut, the pass ends at the next midnight with
            ' validDays 1.
            If globalSettings.ForceManualLogOut Then
                If visitOccasion.ValidToTime.HasValue Then
                    newVisitEndDate = visitOccasion.ValidToTime.Value.ToString("MM/dd/yyyy HH:mm", System.Globalization.CultureInfo.InvariantCulture)
                    ' Days counts whole days from today's midnight. An end two days ahead at 10:00
                    ' is 2 days 10 hours away, so validDays is 2.
                    validDays = (visitOccasion.ValidToTime.Value - DateTime.Now.Date).Days
                End If

            Else
                newVisitEndDate = DateTime.Now.Date.AddDays(1).ToString("MM/dd/yyyy HH:mm", System.Globalization.CultureInfo.InvariantCulture)
                validDays = 1
            End If
            Dim visitEndDate As DateTime = Nothing
            ' Formatting and parsing again drops any seconds. An empty end date (no end time)
            ' leaves no remaining time, so validHours stays 0 like validDays.
            DateTime.TryParse(newVisitEndDate, System.Globalization.CultureInfo.InvariantCulture, System.Globalization.DateTimeStyles.None, visitEndDate)
            '===============================
            'Declare object validHours
            Dim remainingTime As TimeSpan = If(newVisitEndDate = String.Empty, TimeSpan.Zero, visitEndDate - DateTime.Now)
            ' Whole hours are taken from TotalHours, so whole days are kept. For
            ' example, at 14:40 with a midnight end the remaining time is 9h20m, which gives 9,
            ' then 10 after rounding up.
            Dim validHours As Integer = CInt(Math.Floor(remainingTime.TotalHours))
            'Round USP minutes if start minutes are larger then 0
            If remainingTime.Minutes > 0 Then validHours += 1

            ReplaceHashVisitor(requestQuery, visitOccasion, True)
            ' Replacements run one after another on the same string. The #NewWIFI...# tokens take
            ' the freshly generated values, while #WIFIUserName# and #WIFIPassWord# take the
            ' values already stored on the occasion.
            requestQuery = requestQuery.Replace("#VisitOccasionID#", visitOccasion.ID.Number.ToString)
            requestQuery = requestQuery.Replace("#StartDate#", newVisitStartDate)
            requestQuery = requestQuery.Replace("#NewWIFIUserName#", NewWIFIUserName)
            requestQuery = requestQuery.Replace("#NewWIFIPassWord#", NewWIFIPassWord)
            requestQuery = requestQuery.Replace("#WIFIUserName#", visitOccasion.WifiUserName)
            requestQuery = requestQuery.Replace("#WIFIPassWord#", visitOccasion.WifiPassword)
            requestQuery = requestQuery.Replace("#ValidDays#", validDays.ToString)
            requestQuery = requestQuery.Replace("#ValidHours#", validHours.ToString)
            requestQuery = requestQuery.Replace("#EndDate#", newVisitEndDate)
            LogEvent.AddEventLog(Me, "Prepared jason:" & requestQuery)
            LogEvent.AddEventLog(Me, "Try to create Http Web Request" & Connection.IPAdress.Trim)

            ' Update makes no request and, like the other types, falls through to the success
            ' result.
            If type = RequestCommandType.Login Then

                'Create the request
                Dim returnString As String = SendHTTPReguest(CombineURL(Connection.IPAdress, "/identity/guestpass/generate"), requestQuery, "POST")
                ' The reply is split on double quotes and index 3 is taken, which is the value of
                ' the first quoted key. For example, {"id":"abc",...} splits into "{", "id", ":",
                ' "abc", so arrString(3) is "abc". A reply with fewer than three quotes throws
                ' IndexOutOfRangeException, which the outer Catch turns into a failed result.
                Dim arrString() As String = returnString.Split(New Char() {""""c})

                ApplyCredentials(response, type, visitOccasion, visitOccasion.Visitor.FullName, NewWIFIPassWord, arrString(3))


            ElseIf type = RequestCommandType.Logout Then
                'Create the request
                SendHTTPReguest(CombineURL(Connection.IPAdress, "/identity/guestpass/" & visitOccasion.WifiExternallyID), requestQuery, "DELETE")

            ElseIf type = RequestCommandType.Update Then
            End If

        Catch ex As Exception
            LogEvent.AddEventLog(Me, "Outer error:" & ex.Message, "SolveZo", System.Diagnostics.EventLogEntryType.Error)

            ' When there is no inner exception, reading its Message throws NullReferenceException.
            ' The nested Catch logs it and leaves innerError empty.
            Dim innerError As String = String.Empty
            Try
                LogEvent.AddEventLog(Me, ex.InnerException.Message, "SolveZo", EventLogEntryType.FailureAudit)
                innerError = "Inner error:" & ex.InnerException.Message
            Catch ex2 As Exception
                LogEvent.AddEventLog(Me, ex2.Message, "SolveZo", EventLogEntryType.Error)
            End Try
            ' The outer message is followed directly by "Inner error:" and the inner message, with
            ' no separator.
            response.ErrorMessage = ex.Message & innerError
            response.IsSuccess = False
            Return response
        End Try
        ' On success, UserName is the visitor's ToString text rather than the generated name, and
        ' Password is the generated password.
        response.IsSuccess = True
        response.UserName = visitOccasion.Visitor.ToString
        response.Password = NewWIFIPassWord
        Return response
    End Function

    ''' <summary>
    ''' Posts the connection credentials to /session with a fixed +01:00 time-zone offset. It
    ''' returns the first Set-Cookie segment, the name=value pair before the first semicolon, so
    ''' "a=b; Path=/" gives "a=b".
    ''' </summary>
    Private Function GetLoginCookie() As String
        Dim requestQuery As String = "{""username"": ""#USERNAME#"", ""password"": ""#PASSWORD#"", ""timeZoneUtcOffset"": ""+01:00""}"
        requestQuery = requestQuery.Replace("#USERNAME#", Connection.UserName)
        requestQuery = requestQuery.Replace("#PASSWORD#", Connection.PassWord)
        Dim commandURL As String = Connection.IPAdress & "/session"

        If Not commandURL Is Nothing AndAlso commandURL.Contains("https") Then
            Try
                System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls11 Or System.Net.SecurityProtocolType.Tls12
            Catch ex As Exception
            End Try
        End If

        Dim request As System.Net.HttpWebRequest = System.Net.WebRequest.Create(commandURL)
        ' ContentLength is the UTF-8 byte count. This matches what the StreamWriter writes, since
        ' its default encoding is UTF-8 without a byte order mark; a non-ASCII character counts as
        ' more than one byte.
        request.ContentLength = Encoding.UTF8.GetBytes(requestQuery).Length
        request.Timeout = 5000
        request.Method = "POST"
        request.ContentType = "application/json;charset=UTF-8"
        request.PreAuthenticate = True
        request.KeepAlive = False

        Using streamWriter As New IO.StreamWriter(request.GetRequestStream())
            streamWriter.Write(requestQuery)
            streamWriter.Close()
        End Using
        Dim response As System.Net.HttpWebResponse = request.GetResponse()
        LogEvent.AddEventLog(Me, "Get session login  JSON via Stream Writer")
        Dim headerCookie As String = response.GetResponseHeader("Set-cookie")
        Dim headerArry() As String = headerCookie.Split(New Char() {";"c})
        LogEvent.AddEventLog(Me, "Cookie headerCookie received")
        Return headerArry(0)
    End Function

    ''' <summary>
    ''' Posts the connection user name and password to /serviceTicket and returns the
    ''' "serviceTicket" property of the JSON reply as text. If that property is absent, the indexer
    ''' yields Nothing and ToString throws, so the calling request fails.
    ''' </summary>
    Private Function GetServiceTicket() As String
        Dim requestQuery As String = "{""username"": ""#USERNAME#"", ""password"": ""#PASSWORD#""}"
        requestQuery = requestQuery.Replace("#USERNAME#", Connection.UserName)
        requestQuery = requestQuery.Replace("#PASSWORD#", Connection.PassWord)
        Dim commandURL As String = Connection.IPAdress & "/serviceTicket"

        If Not commandURL Is Nothing AndAlso commandURL.Contains("https") Then
            Try
                System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls11 Or System.Net.SecurityProtocolType.Tls12
            Catch ex As Exception
            End Try
        End If

        Dim request As System.Net.HttpWebRequest = System.Net.WebRequest.Create(commandURL)
        request.ContentLength = Encoding.UTF8.GetBytes(requestQuery).Length
        request.Timeout = 5000
        request.Method = "POST"
        request.ContentType = "application/json;charset=UTF-8"
        request.KeepAlive = False
        request.Credentials = New System.Net.NetworkCredential(Connection.UserName, Connection.PassWord)
        request.PreAuthenticate = True

        Using streamWriter As New IO.StreamWriter(request.GetRequestStream())
            streamWriter.Write(requestQuery)
            streamWriter.Close()
        End Using
        Dim response As System.Net.HttpWebResponse = request.GetResponse()

        Dim streamReader_ As New IO.StreamReader(response.GetResponseStream())
        Dim responseString = streamReader_.ReadToEnd()
        streamReader_.Close()
        response.Close()
        LogEvent.AddEventLog(Me, "Get Service Ticket response received")

        Dim jsonResponse As Newtonsoft.Json.Linq.JObject = Newtonsoft.Json.Linq.JObject.Parse(responseString)
        Dim ticket As String = jsonResponse("serviceTicket").ToString
        LogEvent.AddEventLog(Me, "Service Ticket received")
        Return ticket
    End Function

    ''' <summary>
    ''' Every call fetches a new service ticket first, so one pass request makes two round trips,
    ''' and a failure in either throws to the caller. The ticket is appended as a query string
    ''' starting with "?", so commandURL must not already carry a query. The reply body is returned
    ''' as text, while error statuses throw WebException instead of returning.
    ''' </summary>
    Protected Overrides Function SendHTTPReguest(ByVal commandURL As String, ByVal json As String, ByVal method As String) As String
        If Not commandURL Is Nothing AndAlso commandURL.Contains("https") Then
            Try
                System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls11 Or System.Net.SecurityProtocolType.Tls12
            Catch ex As Exception
            End Try
        End If

        Dim serviceTicket As String = GetServiceTicket()
        LogEvent.AddEventLog(Me, "Service Ticket obtained")

        Dim request As System.Net.HttpWebRequest = System.Net.WebRequest.Create(commandURL & "?serviceTicket=" & serviceTicket)
        ' The body is written even for DELETE, so its byte length is declared for every method.
        request.ContentLength = Encoding.UTF8.GetBytes(json).Length
        request.Timeout = 5000
        request.Method = method
        request.ContentType = "application/json;charset=UTF-8"
        request.KeepAlive = False
        LogEvent.AddEventLog(Me, "UserName : " & Connection.UserName)
        request.Credentials = New System.Net.NetworkCredential(Connection.UserName, Connection.PassWord)
        request.PreAuthenticate = True
        LogEvent.AddEventLog(Me, "Try to write JSON via Stream Writer")
        Try
            System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls11 Or System.Net.SecurityProtocolType.Tls12
        Catch ex As Exception
        End Try
        Using streamWriter As New IO.StreamWriter(request.GetRequestStream())
            streamWriter.Write(json)
            streamWriter.Close()
        End Using
        LogEvent.AddEventLog(Me, "1)Try to executing the request:JSON:" & json)

        Dim streamReader As IO.StreamReader
        Dim response As System.Net.HttpWebResponse = request.GetResponse()
        LogEvent.AddEventLog(Me, "try to Receiving stream from response stream")
        streamReader = New IO.StreamReader(response.GetResponseStream())
        Dim returnData As String = streamReader.ReadToEnd()
        LogEvent.AddEventLog(Me, "try to Reading data from Received stream")
        LogEvent.AddEventLog(Me, "===================================READ DATA===============================")
        LogEvent.AddEventLog(Me, returnData)
        LogEvent.AddEventLog(Me, "===================================READ END===============================")
        LogEvent.AddEventLog(Me, "StatusCode = " & response.StatusCode.ToString())
        streamReader.Close()
        response.Close()

        Return returnData
    End Function

    ''' <summary>
    ''' The default address has {host} and {version} placeholders for the user to fill in. The fixed
    ''' paths used by GetResponse and the ticket request are appended to the configured address.
    ''' </summary>
    Public Overrides Function DefaultConnectionSyntax() As String
        Return "https://{host}:8443/wsg/api/public/{version}/"
    End Function

    ''' <summary>
    ''' The template is one JSON object. GetResponse turns #NEWLINE# into spaces and fills
    ''' #ValidHours# and #NewWIFIPassWord#. The domainId, wlan and zone names, pass count, device
    ''' limit and session settings are sent exactly as written, so changing them means editing the
    ''' stored template.
    ''' </summary>
    Public Overrides Function DefaultTextRequestCommand() As String
        Dim commandText As String = "{ ""domainId"": ""8b2081d5-9662-40d9-a3db-2a3cf4dde3f7"",#NEWLINE#"
        commandText &= """guestName"": ""#VisitorName#"",#NEWLINE#"
        commandText &= """wlan"": {""name"": ""wlan name""},#NEWLINE#"
        commandText &= """zone"": {""name"": ""zone name""},#NEWLINE#"
        commandText &= """numberOfPasses"": 1,#NEWLINE#"
        commandText &= """passValidFor"": { ""expirationValue"": #ValidHours#, ""expirationUnit"": ""HOUR""},#NEWLINE#"
        commandText &= """autoGeneratedPassword"": false,#NEWLINE#"
        commandText &= """passValue"": ""#NewWIFIPassWord#"",#NEWLINE#"
        commandText &= """passEffectSince"": ""CREATION_TIME"",#NEWLINE#"
        commandText &= """passUseDays"": 7 ,#NEWLINE#"
        commandText &= """maxDevices"": { ""maxDevicesAllowed"": ""LIMITED"", ""maxDevicesNumber"": 3},#NEWLINE#"
        commandText &= """sessionDuration"": { ""requireLoginAgain"": true, ""sessionValue"": 3, ""sessionUnit"": ""DAY""},#NEWLINE#"
        commandText &= """remarks"": ""Company: #VisitorCompany#""}"

        Return commandText
    End Function

End Class
