Imports System.Xml
Imports System.IO
Imports System.Net
Imports System.Text
Imports WeOnlyDo.Client
Imports Alnovik.BusinessServices
Public Class RouterAruba
    Inherits Router
	Const _id = "_arubaos823grtwe439obxkt2254"
	Public Overrides ReadOnly Property Name As String
		Get
			Return "ArubaOS - http(s)"
		End Get
	End Property

	Public Overrides ReadOnly Property ID As String
		Get
			Return _id
		End Get
	End Property
	''' <summary>
	''' Fills the #Token# placeholders of one command template and returns the result. Visitor and
	''' check-in fields are XML-escaped with SecurityElement.Escape because the templates are XML,
	''' while the generated username and password and the time values are inserted as they are.
	''' String.Replace is ordinal and case-sensitive, so a token with different casing, or one not
	''' listed here, stays in the output unchanged.
	''' </summary>
	Private Function ApplyVariables(vo As VisitOccasion, gs As SolveZoGlobalSettings, username As String, password As String, value As String) As String
        ' ToShortDateString formats with the current thread culture, so the #StartTime# and
        ' #EndTime# text depends on the server's regional settings.
        Dim startTime As String = Date.Now.Date.ToShortDateString()
        Dim endTime As String = String.Empty
        Dim timeout As String = String.Empty
        Dim timeZone = "Europe%2FStockholm"
        Dim timeProfile = "default"
        Dim method = "Create"
        Dim role = "Default"
        ' With forced manual logout, the end date comes from the visit's ValidToTime, and it stays
        ' empty when that is Nothing. Otherwise the account ends at the start of tomorrow.
        If gs.ForceManualLogOut Then
            If vo.ValidToTime IsNot Nothing Then
                endTime = vo.ValidToTime.Value.ToShortDateString()
            End If
        Else
            endTime = Date.Now.Date.AddDays(1).ToShortDateString
        End If
        ' The timeout counts seconds from today's midnight, not from now. For example, ValidToTime
        ' today at 18:00 gives 64800. Without forced logout it is midnight to the next midnight,
        ' 86400. An empty string is used when ValidToTime is Nothing under forced logout.
        If gs.ForceManualLogOut Then
            If vo.ValidToTime IsNot Nothing Then
                timeout = DateDiff(DateInterval.Second, Date.Now.Date, vo.ValidToTime.Value).ToString
            End If
        Else
            timeout = DateDiff(DateInterval.Second, Date.Now.Date, Date.Now.Date.AddDays(1)).ToString
        End If

        value = value.Replace("#UserName#", username)
        value = value.Replace("#Password#", password)
        value = value.Replace("#FullName#", System.Security.SecurityElement.Escape(vo.Visitor.FullName))
        value = value.Replace("#Company#", System.Security.SecurityElement.Escape(vo.Visitor.Company))
        value = value.Replace("#Email#", System.Security.SecurityElement.Escape(vo.Visitor.Email))
        value = value.Replace("#PhoneNo#", System.Security.SecurityElement.Escape(vo.Visitor.Phone))
        value = value.Replace("#Department#", System.Security.SecurityElement.Escape(vo.Visitor.Department))
        value = value.Replace("#Location#", System.Security.SecurityElement.Escape(vo.Visitor.CellPhone))
        value = value.Replace("#CellPhoneNo#", System.Security.SecurityElement.Escape(vo.Visitor.CellPhone))
        value = value.Replace("#SourceComputerName#", System.Security.SecurityElement.Escape(vo.CheckInSource.ComputerName))
        value = value.Replace("#SourceUserName#", System.Security.SecurityElement.Escape(vo.CheckInSource.FullUserName))
        value = value.Replace("#StartTime#", startTime)
        value = value.Replace("#EndTime#", endTime)
        value = value.Replace("#Timeout#", timeout)
        value = value.Replace("#SessionTimeout#", timeout)
        ' The time zone is already URL-encoded (%2F for the slash), so it is inserted without
        ' further escaping.
        value = value.Replace("#TimeZone#", timeZone)
        value = value.Replace("#TimeProfile#", timeProfile)
        value = value.Replace("#Method#", method)
        value = value.Replace("#Role#", role)
        Return value
    End Function
    Public Overrides Function IsRequestCommandView() As Boolean
        Return True
    End Function
    ''' <summary>
    ''' Generates a fresh random username and a numeric password, then splits the template for the
    ''' request type into commands. Each command becomes its own POST to Connection.IPAdress. The
    ''' generated credentials are returned only if every command completes without an exception. The
    ''' response bodies are only logged, never parsed, so an error reported inside a successful HTTP
    ''' reply still counts as success.
    ''' </summary>
    Public Overrides Function GetResponse(visitor As BusinessObjects.VisitOccasion, globalSettings As BusinessObjects.SolveZoGlobalSettings, type As BusinessObjects.RequestCommandType) As SolveZo.BusinessObjects.RouterResponse
        Dim response As New RouterResponse
        Dim username = RouterHandler.CreateRandomCharter(Connection.GeneratedUserNameLength)
        Dim password = RouterHandler.CreateRandomNumeric(Connection.GeneratedPasswordLength)
        Dim _url As String = Connection.IPAdress
        ' The literal word NEWLINE becomes a space, and commands are split at "##". The default
        ' template keeps real line breaks around "##", so each command carries leading or trailing
        ' newline characters.
        Dim commands() As String = RequestCommand(type).Replace("NEWLINE", " ").Split(New String() {"##"}, StringSplitOptions.None)
        Dim counter = 0
        Try
            For Each _command In commands
                counter = counter + 1
                LogEvent.AddEventLog(Me, "Command" & counter & " has been Executing", "SolveZo")
                Dim postData As String = ApplyVariables(visitor, globalSettings, username, password, _command)
                ' The check is case-sensitive. SecurityProtocol is process-wide, so this affects
                ' every later HttpWebRequest in the process. Any failure to set it is ignored.
                If _url IsNot Nothing AndAlso _url.Contains("https") Then
                    Try
                        System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls11 Or System.Net.SecurityProtocolType.Tls12
                    Catch ex As Exception
                    End Try
                End If
                LogEvent.AddEventLog(Me, "Try to create request", "SolveZo")
                ' Every command goes to the same URL; only the XML body decides what the
                ' controller does.
                Dim request As HttpWebRequest = HttpWebRequest.Create(_url)
                LogEvent.AddEventLog(Me, "Request has been Created", "SolveZo")
                LogEvent.AddEventLog(Me, "Try to Convert to Bytes", "SolveZo")
                Dim bytes As Byte() = Encoding.UTF8.GetBytes(postData)
                LogEvent.AddEventLog(Me, "Convert to Bytes has been done", "SolveZo")
                LogEvent.AddEventLog(Me, "Try to Initialize Request", "SolveZo")
                request.Method = "POST"
                ' The length is the UTF-8 byte count, not the character count. For example, a
                ' visitor name containing "å" adds two bytes for that one character. Because write
                ' buffering is off, this length must be exact before anything is written.
                request.ContentLength = bytes.Length
                request.ContentType = "application/xml"
                request.UserAgent = "ecp"
                request.AllowWriteStreamBuffering = False
                request.Credentials = New NetworkCredential(Connection.UserName, Connection.PassWord)
                request.PreAuthenticate = True
                LogEvent.AddEventLog(Me, "Request has been Initialized", "SolveZo")
                LogEvent.AddEventLog(Me, "Try to read Request Stream", "SolveZo")
                Dim requestStream As Stream = request.GetRequestStream()
                LogEvent.AddEventLog(Me, "Request has been Read Stream", "SolveZo")
                LogEvent.AddEventLog(Me, "Try to post the Request", "SolveZo")
                requestStream.Write(bytes, 0, bytes.Length)
                LogEvent.AddEventLog(Me, "Request has been Posted", "SolveZo")
                LogEvent.AddEventLog(Me, "Try to Destroy post stream", "SolveZo")
                requestStream.Close()
                LogEvent.AddEventLog(Me, "Post stream has been destroyed", "SolveZo")
                LogEvent.AddEventLog(Me, "Try to getting Response", "SolveZo")
                ' HttpWebRequest.GetResponse throws a WebException for non-success status codes,
                ' so such a reply ends the loop and goes to the Catch. Commands that were already
                ' sent are not undone.
                Dim response1 As HttpWebResponse = request.GetResponse()
                LogEvent.AddEventLog(Me, "Response has been got", "SolveZo")
                LogEvent.AddEventLog(Me, "Try to getting stream from response stream", "SolveZo")
                Dim responseStream As Stream = response1.GetResponseStream()
                LogEvent.AddEventLog(Me, "try to Receiving stream from response stream", "SolveZo")
                Dim responseReader As StreamReader = New StreamReader(responseStream)
                LogEvent.AddEventLog(Me, "Stream has been  Received", "SolveZo")
                LogEvent.AddEventLog(Me, "try to Reading data from Received stream", "SolveZo")
                Dim data = responseReader.ReadToEnd()
                responseReader.Close()
                response1.Close()
                LogEvent.AddEventLog(Me, "Data has been read successfully from Received stream", "SolveZo")
                LogEvent.AddEventLog(Me, "===================================READ DATA===============================", "SolveZo")
                LogEvent.AddEventLog(Me, data, "SolveZo")
                LogEvent.AddEventLog(Me, "===================================READ END===============================", "SolveZo")
            Next
        Catch ex As Exception
            LogEvent.AddEventLog(Me, ex.Message, "SolveZo", EventLogEntryType.Error)
            Dim exMsg As String = String.Empty
            ' InnerException may be Nothing. The resulting exception is swallowed, and exMsg stays
            ' empty in that case.
            Try
                LogEvent.AddEventLog(Me, ex.InnerException.Message, "SolveZo", EventLogEntryType.FailureAudit)
                exMsg = ex.InnerException.Message
            Catch exInnder As Exception

            End Try
            ' The two messages are joined with no separator, and the returned response carries no
            ' credentials.
            response.ErrorMessage = ex.Message & exMsg
            response.IsSuccess = False
            Return response
        End Try
        response.Password = password
        response.UserName = username
        response.IsSuccess = True
        Return response
    End Function
    ''' <summary>
    ''' The default template has two XML commands separated by "##" on its own line. The first,
    ''' user_add, creates the guest with the Guest role and a session timeout. The second,
    ''' user_authenticate, logs that user in with the generated password.
    ''' </summary>
    Public Overrides Function DefaultTextRequestCommand() As String
        Return "<aruba command=""user_add""><ipaddr>0.0.0.0</ipaddr><macaddr></macaddr><name>#UserName#</name><role>Guest</role><session_timeout>#SessionTimeout#</session_timeout><key></key><authentication>MD5|SHA-1|cleartext</authentication><version>1.0</version></aruba>" & Environment.NewLine & "##" & Environment.NewLine & "<aruba command=""user_authenticate""><ipaddr>0.0.0.0</ipaddr><macaddr></macaddr><name>#UserName#</name><password>#Password#</password><key></key><authentication>MD5|SHA-1|cleartext</authentication><version>1.0</version></aruba>"

    End Function
   
End Class
