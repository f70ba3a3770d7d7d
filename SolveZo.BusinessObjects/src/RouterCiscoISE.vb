Imports System.IO
Imports System.Net
Imports System.Xml
Imports System.Globalization

Imports Alnovik.BusinessServices
Imports GenCode128
Imports RestSharp


''' <summary>
''' Creates or extends a guest user through the ERS guest-user REST endpoint. It sends an XML body
''' built from the configured request template, then reads back the password the server generated
''' for that user with a follow-up GET.
''' </summary>
Public Class RouterCiscoISE
    Inherits Router
    ''' <summary>
    ''' Returned unchanged by ID, so every instance of this router reports the same identifier.
    ''' </summary>
    Private Const _id As String = "_ciscoISE4365trtgwert6546546"

    Public Overrides ReadOnly Property Name As String
        Get
            Return "Cisco - ISE"
        End Get
    End Property

    Public Overrides ReadOnly Property ID As String
        Get
            Return _id
        End Get
    End Property

    ''' <summary>
    ''' Posts xml to url with Basic authentication taken from the router connection settings, not
    ''' from the userName and passWord arguments. It then GETs url/name/userName and writes the text
    ''' of the returned password element into passWord. userName is only read. The result is True
    ''' whenever nothing throws; a failed POST is only logged.
    ''' </summary>
    Private Function SendHTTPReguestRestSharp(ByVal url As String, ByVal xml As String, ByRef userName As String, ByRef passWord As String) As Boolean
        LogEvent.AddEventLog(Me, "SendHTTPReguestRestSharp : START: URL: " & url & " Request XML:" & xml, "SolveZo", EventLogEntryType.Information, 0)

        Dim client As RestClient = New RestClient()
        client.BaseUrl = New Uri(url)

        LogEvent.AddEventLog(Me, "SendHTTPReguestRestSharp : SET SECURITY PROTOCOL", "SolveZo", EventLogEntryType.Information, 0)

        ' ServicePointManager.SecurityProtocol is process-wide, so this also changes the TLS
        ' versions of every later connection in the process. A failing assignment is swallowed and
        ' the request proceeds with the previous setting.
        If url IsNot Nothing Then
            If url.Contains("https") Then
                Try
                    System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls11 Or System.Net.SecurityProtocolType.Tls12
                Catch ex As Exception

                End Try
            End If

        End If

        LogEvent.AddEventLog(Me, "SendHTTPReguestRestSharp : SET Basic Authentication", "SolveZo", EventLogEntryType.Information, 0)

        ' The same client is reused for the GET below, so this authenticator also applies to the
        ' password lookup.
        client.Authenticator = New HttpBasicAuthenticator(Me.Connection.UserName, Me.Connection.PassWord)
        Dim request As RestRequest = New RestRequest()
        request.Method = Method.POST
        request.RequestFormat = DataFormat.Xml
        request.AddParameter("application/xml", xml, ParameterType.RequestBody)

        LogEvent.AddEventLog(Me, "SendHTTPReguestRestSharp : TRY To Execute Request", "SolveZo", EventLogEntryType.Information, 0)

        Dim response As IRestResponse = client.Execute(request)

        LogEvent.AddEventLog(Me, "SendHTTPReguestRestSharp : Request Executed Response Status:" & response.ResponseStatus.ToString(), "SolveZo", EventLogEntryType.Information, 0)
        ' A transport failure is logged but does not stop the method; the status code and lookup
        ' steps still run.
        If response.ResponseStatus <> ResponseStatus.Completed Then
            LogEvent.AddEventLog(Me, "SendHTTPReguestRestSharp : Request Executed Error Description::" & response.ErrorException.Message.ToString(), "SolveZo", EventLogEntryType.Information, 0)
        End If

        LogEvent.AddEventLog(Me, "SendHTTPReguestRestSharp : Content :" & response.Content, "SolveZo", EventLogEntryType.Information, 0)

        ' StatusCode.ToString yields the enum name, such as "Created", or the number for codes
        ' without a name. The mapped error code is only logged and does not affect the result.
        Dim statusCode As String = response.StatusCode.ToString().Trim()
        LogEvent.AddEventLog(Me, statusCode & " Wifi error code:" & WifiErrorCodesCISCOISE.GetErrorCode(statusCode), "SolveZo", EventLogEntryType.Information, 0)

        Dim url2 As String = String.Empty
        If url(url.Length - 1) = "/" Then
            url2 = url & "name/" & userName
        Else
            url2 = url & "/name/" & userName
        End If

        LogEvent.AddEventLog(Me, "Try to getting url from response ask for password:" & url2, "SolveZo", EventLogEntryType.Information, 0)


        client.BaseUrl = New Uri(url2)

        Dim request2 As RestRequest = New RestRequest()
        request2.Method = Method.GET
        ' Asks for the versioned guest-user XML representation, whose password element is read
        ' below.
        request2.AddHeader("Accept", "application/vnd.com.cisco.ise.identity.guestuser.2.0+xml")

        LogEvent.AddEventLog(Me, "SendHTTPReguestRestSharp : TRY To Askfor Password Execute Request", "SolveZo", EventLogEntryType.Information, 0)
        LogEvent.AddEventLog(Me, "SendHTTPReguestRestSharp : Password: ********", "SolveZo", EventLogEntryType.Information, 0)


        Dim responseAskForPassword As IRestResponse = client.Execute(request2)

        LogEvent.AddEventLog(Me, "SendHTTPReguestRestSharp : Askfor Password Request Executed Response Status:" & responseAskForPassword.ResponseStatus.ToString(), "SolveZo", EventLogEntryType.Information, 0)
        LogEvent.AddEventLog(Me, "SendHTTPReguestRestSharp : Password: ********", "SolveZo", EventLogEntryType.Information, 0)

        LogEvent.AddEventLog(Me, "SendHTTPReguestRestSharp : Try to Receiving stream from response stream ask for password", "SolveZo", EventLogEntryType.Information, 0)
        If responseAskForPassword Is Nothing Then
            LogEvent.AddEventLog(Me, "SendHTTPReguestRestSharp : askforPasswordResponse is nothing", "SolveZo", EventLogEntryType.Information, 0)
        Else

            If responseAskForPassword.Content Is Nothing Then
                LogEvent.AddEventLog(Me, "SendHTTPReguestRestSharp : askforPasswordResponse.Content is nothing", "SolveZo", EventLogEntryType.Information, 0)
            Else

                LogEvent.AddEventLog(Me, "SendHTTPReguestRestSharp : askforPasswordResponse.Content :" & responseAskForPassword.Content, "SolveZo", EventLogEntryType.Information, 0)
            End If
        End If
        ' LoadXml throws if Content is Nothing, empty or not XML. If no password element exists,
        ' indexing the empty node list gives Nothing and the InnerText access throws, so the
        ' method returns True only when a password was actually read.
        Dim doc As XmlDocument = New XmlDocument()
        doc.LoadXml(responseAskForPassword.Content)

        passWord = doc.GetElementsByTagName("password")(0).InnerText.Trim()


        LogEvent.AddEventLog(Me, "SendHTTPReguestRestSharp : Password Received : Password : ********", "SolveZo", EventLogEntryType.Information, 0)

        Return True
    End Function

    ''' <summary>
    ''' Main transport used by GetResponse. Login POSTs the body to url, and Update PUTs it to
    ''' url/name/userName to change the existing user. Afterwards both fetch url/name/userName to
    ''' read the password the server holds for that user into passWord. The method either returns
    ''' True or throws; any HTTP error status surfaces as a WebException from GetResponse.
    ''' </summary>
    Private Function SendHTTPReguest(ByVal url As String, ByVal xml As String, ByRef userName As String, ByRef passWord As String, ByVal type As RequestCommandType) As Boolean

        If url IsNot Nothing Then
            If url.Contains("https") Then
                Try
                    System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls11 Or System.Net.SecurityProtocolType.Tls12
                Catch ex As Exception

                End Try
            End If

        End If


        Dim request As HttpWebRequest = Nothing

        ' Only Login and Update assign a request. For any other type, request stays Nothing and
        ' setting ContentType throws a NullReferenceException.
        Select Case type
            Case RequestCommandType.Login
                request = WebRequest.Create(url)
                request.Method = "POST"
                LogEvent.AddEventLog(Me, "SendHTTPReguest Login URL:" & url, "SolveZo", EventLogEntryType.Information, 0)
            Case RequestCommandType.Update
                Dim xurl As String = String.Empty
                If url(url.Length - 1) = "/" Then
                    xurl = url & "name/" & userName
                Else
                    xurl = url & "/name/" & userName
                End If

                request = WebRequest.Create(xurl)
                request.Method = "PUT"

                LogEvent.AddEventLog(Me, "SendHTTPReguest Update URL:" & xurl, "SolveZo", EventLogEntryType.Information, 0)

        End Select


        ' The content type tells the server which guest-user schema version the body follows; it
        ' matches the Accept header of the lookup GET.
        request.ContentType = "application/vnd.com.cisco.ise.identity.guestuser.2.0+xml; charset=utf-8"


        ' ContentLength is the UTF-8 byte count, not the character count; for example, "ä" counts
        ' as 2 bytes. It agrees with what the StreamWriter below writes, because that writer
        ' encodes UTF-8 without a byte order mark.
        request.ContentLength = Text.Encoding.UTF8.GetBytes(xml).Length

        Dim base64Credentials As String = "Basic " & Me.Connection.UserName & ":" & Me.Connection.PassWord

        ' The 5000 ms timeout covers both GetRequestStream and GetResponse. KeepAlive False closes
        ' the connection after each exchange.
        request.Timeout = 5000
        request.Credentials = New NetworkCredential(Me.Connection.UserName, Me.Connection.PassWord)
        request.PreAuthenticate = True
        request.KeepAlive = False

        LogEvent.AddEventLog(Me, "Try to write XML via Stream Writer", "SolveZo", EventLogEntryType.Information, 0)

        ' The body must be written and the writer closed before GetResponse. Closing the writer
        ' closes the request stream, which completes the upload.
        Dim streamWriter As New StreamWriter(request.GetRequestStream())
        streamWriter.Write(xml)
        streamWriter.Close()

        LogEvent.AddEventLog(Me, "1)Try to executing the request:xml:" & xml, "SolveZo", EventLogEntryType.Information, 0)


        ' GetResponse throws a WebException for 4xx and 5xx statuses, so the lines below only run
        ' after a successful create or update. That exception's message carries the numeric status
        ' in parentheses, which the caller checks for "(505)".
        Dim response As HttpWebResponse = request.GetResponse()


        LogEvent.AddEventLog(Me, "try to Receiving stream from response stream", "SolveZo", EventLogEntryType.Information, 0)

        Dim streamReader As New StreamReader(response.GetResponseStream())

        LogEvent.AddEventLog(Me, "try to Reading data from Received stream", "SolveZo", EventLogEntryType.Information, 0)
        LogEvent.AddEventLog(Me, "===================================READ DATA===============================", "SolveZo", EventLogEntryType.Information, 0)

        Dim result As String = streamReader.ReadToEnd()
        LogEvent.AddEventLog(Me, "CreateWifiUserAPI response: " & result, "SolveZo", EventLogEntryType.Information, 0)
        LogEvent.AddEventLog(Me, "===================================READ END===============================", "SolveZo", EventLogEntryType.Information, 0)


        LogEvent.AddEventLog(Me, "StatusCode = " & response.StatusCode.ToString(), "SolveZo", EventLogEntryType.Information, 0)
        Dim statusCode As String = response.StatusCode.ToString().Trim()
        LogEvent.AddEventLog(Me, statusCode & " Wifi error code:" & WifiErrorCodesCISCOISE.GetErrorCode(statusCode), "SolveZo", EventLogEntryType.Information, 0)
        ' The reader and response are closed before the second request so the first connection is
        ' released.
        streamReader.Close()
        response.Close()

        Dim url2 As String = String.Empty
        If url(url.Length - 1) = "/" Then
            url2 = url & "name/" & userName
        Else
            url2 = url & "/name/" & userName
        End If


        LogEvent.AddEventLog(Me, "Try to getting url from response ask for password:" & url2, "SolveZo", EventLogEntryType.Information, 0)

        Dim request2 As HttpWebRequest = WebRequest.Create(url2)
        ' Sends the Authorization header directly, as Base64 of "user:password" in UTF-8. This
        ' authenticates the GET on its first round trip instead of waiting for a 401 challenge.
        request2.Headers("Authorization") = "Basic " & Convert.ToBase64String(Text.Encoding.UTF8.GetBytes(Me.Connection.UserName & ":" & Me.Connection.PassWord))
        request2.Timeout = 5000
        request2.Method = "GET"
        request2.KeepAlive = False
        request2.Accept = "application/vnd.com.cisco.ise.identity.guestuser.2.0+xml"
        request2.Credentials = New NetworkCredential(Me.Connection.UserName, Me.Connection.PassWord)
        request2.PreAuthenticate = True

        LogEvent.AddEventLog(Me, "Try to Receiving stream from response stream ask for password", "SolveZo", EventLogEntryType.Information, 0)

        ' Failures in the lookup are logged together with their inner message and rethrown with
        ' Throw, which keeps the stack trace for GetResponse's handler.
        Try
            Dim doc As XmlDocument = New XmlDocument()
            Using response2 As HttpWebResponse = CType(request2.GetResponse(), HttpWebResponse)
                doc.Load(response2.GetResponseStream())
            End Using
            LogEvent.AddEventLog(Me, "Recived stream", "SolveZo", EventLogEntryType.Information, 0)
            ' Takes the first password element anywhere in the document, trimmed of surrounding
            ' whitespace.
            passWord = doc.GetElementsByTagName("password")(0).InnerText.Trim()
            LogEvent.AddEventLog(Me, "Recived Password : ********", "SolveZo", EventLogEntryType.Information, 0)
        Catch ex As Exception
            LogEvent.AddEventLog(Me, "Error Recived : " & ex.Message, "SolveZo", EventLogEntryType.Error, 0)
            If ex.InnerException IsNot Nothing Then
                LogEvent.AddEventLog(Me, "Error Recived Inner : " & ex.InnerException.Message, "SolveZo", EventLogEntryType.Error, 0)
            End If
            Throw
        End Try

        Return True

    End Function

    ''' <summary>
    ''' Picks the guest user name: a new random one for Login, or the visit's existing one for
    ''' Update. It fills the template placeholders and sends the body through SendHTTPReguest.
    ''' Errors are turned into a RouterResponse with IsSuccess False and a message instead of
    ''' propagating. A failure whose message contains "(505)" gets exactly one retry.
    ''' </summary>
    Public Overrides Function GetResponse(ByVal visitor As VisitOccasion, ByVal globalSettings As SolveZoGlobalSettings, ByVal type As RequestCommandType) As RouterResponse
        Dim response As New RouterResponse

        Dim guestUserName As String = String.Empty

        ' For any other command type, guestUserName stays empty.
        Select Case type
            Case RequestCommandType.Login
                guestUserName = RouterHandler.CreateRandomCharter(Me.Connection.GeneratedUserNameLength)
            Case RequestCommandType.Update
                guestUserName = visitor.WifiUserName
        End Select


        Dim guestPassword As String = String.Empty
        Dim url As String = Me.Connection.IPAdress.Trim()
        ' Each #NEWLINE# marker becomes a space, so a template stored on several lines is sent as
        ' a single line of XML.
        Dim template As String = Me.RequestCommand(type).Replace("#NEWLINE#", " ")
        Dim expDay As Integer = 0

        Try
            ' Timestamps use month/day/year with a 24-hour clock under the invariant culture,
            ' independent of the server's regional settings.
            Dim startTimeStamp As String = DateTime.Now().ToString("MM/dd/yyyy HH:mm", CultureInfo.InvariantCulture)

            Dim endTimeStamp As String = String.Empty

            Dim startTime As DateTime = DateTime.Now()
            Dim validDays As Integer = 0

            ' With ForceManualLogOut and a ValidToTime, the end stamp is that time. The day count
            ' is the whole days from now to one day after it; for example, 2 days 8 hours ahead
            ' gives 3 days 8 hours, so 3. Without a ValidToTime, the end stamp stays empty and the
            ' count is 0. Otherwise the end is midnight of tomorrow and the count is 1.
            If globalSettings.ForceManualLogOut Then
                If visitor.ValidToTime.HasValue Then
                    endTimeStamp = visitor.ValidToTime.Value.ToString("MM/dd/yyyy HH:mm", CultureInfo.InvariantCulture)
                    validDays = (visitor.ValidToTime.Value.AddDays(1) - startTime).Days
                End If
            Else
                endTimeStamp = DateTime.Now.Date.AddDays(1).ToString("MM/dd/yyyy HH:mm", CultureInfo.InvariantCulture)
                validDays = (DateTime.Now.AddDays(1) - startTime).Days
            End If
            LogEvent.AddEventLog(Me, String.Format("StartTime: {0}, EndTime: {1}, ValidTime: {2}", startTimeStamp, endTimeStamp, validDays), "SolveZo", EventLogEntryType.Information, 0)
            ' A zero count becomes 1, for instance when ValidToTime was missing or is less than a
            ' day in the past. Negative counts pass through unchanged.
            If validDays = 0 Then
                validDays = 1
            End If

            ' SecurityElement.Escape turns &, <, >, quotes and apostrophes into entities. This
            ' lets the values sit both in element text and in the template's single-quoted
            ' attributes.
            template = template.Replace("#DisplayName#", System.Security.SecurityElement.Escape(visitor.Visitor.FullName.ReplaceUmlauts()))
            template = template.Replace("#StartDate#", startTimeStamp)
            template = template.Replace("#UserName#", System.Security.SecurityElement.Escape(guestUserName.ReplaceUmlauts()))
            template = template.Replace("#ValidDays#", validDays.ToString())
            template = template.Replace("#LastDate#", endTimeStamp)
            ' A fresh GUID is generated for every call, but the retry below reuses this filled
            ' template and so sends the same id.
            template = template.Replace("#GUID#", Guid.NewGuid().ToString())
            template = template.Replace("#Company#", System.Security.SecurityElement.Escape(visitor.Visitor.Company.ReplaceUmlauts()))
            template = template.Replace("#Email#", System.Security.SecurityElement.Escape(visitor.Visitor.Email.ReplaceUmlauts()))

            template = template.Replace("#HostName#", System.Security.SecurityElement.Escape(visitor.Host.FullName.ReplaceUmlauts()))

            LogEvent.AddEventLog(Me, "Prepared xml:" & template, "SolveZo", EventLogEntryType.Information, 0)

            LogEvent.AddEventLog(Me, "Try to create Http Web Request" & url, "SolveZo", EventLogEntryType.Information, 0)

            ' The Boolean result is ignored; success is judged only by the absence of an
            ' exception.
            SendHTTPReguest(url, template, guestUserName, guestPassword, type)

        Catch ex As Exception
            LogEvent.AddEventLog(Me, "Outer error:" & ex.Message, "SolveZo", EventLogEntryType.Error, 0)
            ' The single retry reuses the same body and, for Login, the same random user name. If
            ' the retry throws or the status is not 505, the error response is built from the
            ' original exception.
            If ex.Message.Contains("(505)") Then
                Try
                    If SendHTTPReguest(url, template, guestUserName, guestPassword, type) Then

                        response.UserName = guestUserName
                        response.Password = guestPassword
                        response.IsSuccess = True
                        Return response
                    End If
                Catch ex3 As Exception
                    LogEvent.AddEventLog(Me, "Retry error:" & ex3.Message, "SolveZo", EventLogEntryType.Error, 0)
                End Try

            End If

            Dim innerError As String = String.Empty
            Try
                ' Reading Message of a missing InnerException throws. That throw is caught and
                ' ignored, leaving innerError empty.
                LogEvent.AddEventLog(Me, ex.InnerException.Message, "SolveZo", EventLogEntryType.FailureAudit, 0)
                innerError = "Inner error:" & ex.InnerException.Message
            Catch ex2 As Exception

            End Try

            response.ErrorMessage = ex.Message & innerError
            response.IsSuccess = False
            Return response
        End Try

        response.UserName = guestUserName
        response.Password = guestPassword
        response.IsSuccess = True

        Return response
    End Function

    ''' <summary>
    ''' The suggested address ends with a slash, so the lookup appends "name/" without adding
    ''' another.
    ''' </summary>
    Public Overrides Function DefaultConnectionSyntax() As String
        Return "https://<ISE-Admin-Node>:9060/ers/config/guestuser/"
    End Function

    Public Overrides Function IsRequestCommandView() As Boolean
        Return True
    End Function
    ''' <summary>
    ''' #DisplayName# appears twice, and String.Replace fills both occurrences. #Company#, #Email#
    ''' and #HostName# are replaced by GetResponse but only take effect in custom templates that
    ''' contain them.
    ''' </summary>
    Public Overrides Function DefaultTextRequestCommand() As String
        Dim text As String = "<?xml version='1.0' encoding='utf-8' standalone='yes'?><ns3:guestuser name='#DisplayName#' id='#GUID#' xmlns:ns2='ers.ise.cisco.com' xmlns:ns3='identity.ers.ise.cisco.com'><customFields></customFields><guestAccessInfo><fromDate>#StartDate#</fromDate><location>Stockholm</location><toDate>#LastDate#</toDate><validDays>#ValidDays#</validDays></guestAccessInfo><guestInfo><enabled>true</enabled><firstName>#DisplayName#</firstName><notificationLanguage>English</notificationLanguage><userName>#UserName#</userName></guestInfo><guestType>Daily (default)</guestType><portalId>00000000-0000-0000-0000-000000000000</portalId><status>ACTIVE</status></ns3:guestuser>"

        Return text
    End Function
    Public Overrides Function IsTestConnectionView() As Boolean
        Return True
    End Function

End Class
