' Sends a guest Wi-Fi request to the configured router as an HTTP POST with a JSON body built from
' a text template. GetResponse takes the stored command for the request type and fills its #...#
' placeholders with visit data, dates and freshly generated credentials. It then hands the text to
' SendHTTPReguest, which posts it to Connection.IPAdress with network credentials and reads the
' reply. Any exception while building or sending becomes a failed RouterResponse. Credentials are
' applied and success reported only after the send finishes without an exception.
Imports System.Net
Imports System.Text
Imports Alnovik.BusinessServices
Imports System.IO
Public Class RouterGeneralJSON
    Inherits Router
    ''' <summary>
    ''' Fixed identifier returned by ID, which tells this router type apart from the others.
    ''' </summary>
    Private Const _id As String = "_generalJASON4365trtgwert6546546"

    ''' <summary>
    ''' HTTP verb names for the method argument of SendHTTPReguest; GetResponse passes the literal
    ''' "POST", which equals POST here.
    ''' </summary>
    Public Class Method
        Public Const POST As String = "POST"
        Public Const [GET] As String = "GET"
        Public Const DELETE As String = "DELETE"
    End Class
    Public Overrides ReadOnly Property Name As String
        Get
            Return "General - JSON (Post, UTF8)"
        End Get
    End Property

    Public Overrides ReadOnly Property ID As String
        Get
            Return _id
        End Get
    End Property

    ''' <summary>
    ''' Posts json to Connection.IPAdress and returns the reply body as text, logging it and the
    ''' status code. Connection errors, timeouts and HTTP error statuses are not caught here and
    ''' reach the caller as exceptions.
    ''' </summary>
    Protected Overridable Function SendHTTPReguest(url As String, json As String, method As String) As String

        ' The TLS 1.1/1.2 choice is stored process-wide in ServicePointManager, so it also affects
        ' other requests. A platform that rejects these values throws, and that error is swallowed
        ' so the request still goes out with the default protocols.
        If Connection.IPAdress IsNot Nothing AndAlso Connection.IPAdress.Contains("https") Then
            Try
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
            Catch ex As Exception

            End Try

        End If
        Dim request As HttpWebRequest = HttpWebRequest.Create(Connection.IPAdress)
        ' The length counts UTF-8 bytes, not characters: a body of 10 characters containing one
        ' "é" is 11 bytes, so json.Length would announce one byte too few.
        request.ContentLength = Encoding.UTF8.GetBytes(json).Length
        ' Five-second limit, in milliseconds, for both GetRequestStream and GetResponse; a slow
        ' router surfaces as a WebException caught in GetResponse.
        request.Timeout = 5000
        request.Method = method
        request.ContentType = "application/json;charset=UTF-8"
        request.Credentials = New NetworkCredential(Connection.UserName, Connection.PassWord)
        request.PreAuthenticate = True
        ' Closes the connection after this one exchange instead of keeping it for reuse.
        request.KeepAlive = False
        LogEvent.AddEventLog(Me, "Try to write JSON via Stream Writer", "SolveZo")
        ' The body must be fully written and the stream closed before GetResponse. The default
        ' StreamWriter encoding is UTF-8 without a byte-order mark, which keeps the bytes sent
        ' equal to ContentLength.
        Using oStream As New StreamWriter(request.GetRequestStream())
            oStream.Write(json)
            oStream.Close()
        End Using
        LogEvent.AddEventLog(Me, "1)Try to executing the request", "SolveZo")
        ' HttpWebRequest throws WebException for HTTP error statuses, so the status logged below
        ' is a non-error one.
        Using response As HttpWebResponse = request.GetResponse()
            LogEvent.AddEventLog(Me, "try to Receiving stream from response stream", "SolveZo")
            Using respStream As New StreamReader(response.GetResponseStream())
                Dim result = respStream.ReadToEnd()
                LogEvent.AddEventLog(Me, "try to Reading data from Received stream", "SolveZo")
                LogEvent.AddEventLog(Me, "===================================READ DATA===============================", "SolveZo")
                LogEvent.AddEventLog(Me, result, "SolveZo")
                LogEvent.AddEventLog(Me, "===================================READ END===============================", "SolveZo")
                LogEvent.AddEventLog(Me, "StatusCode = " & response.StatusCode.ToString(), "SolveZo")
                Return result
            End Using
        End Using
    End Function
    Public Overrides Function GetResponse(vo As VisitOccasion, globalSettings As SolveZoGlobalSettings, type As RequestCommandType) As RouterResponse
        Dim rResponse As New RouterResponse
        ' Both values use GeneratedUserNameLength, so the password is as long as the user name.
        ' They are made before the try so that the same pair goes into the template and into
        ' ApplyCredentials.
        Dim newWIFIUserName As String = RouterHandler.CreateRandomCharter(Connection.GeneratedUserNameLength)
        Dim newWIFIPassword As String = RouterHandler.CreateRandomCharter(Connection.GeneratedUserNameLength)
        ' Each #NEWLINE# marker in the stored command becomes a single space.
        Dim xml As String = RequestCommand(type).Replace("#NEWLINE#", " ")
        Dim statusCode As Integer = 0
        Try
            Dim now As String = DateTime.Now.ToString("MM/dd/yyyy HH:mm", System.Globalization.CultureInfo.InvariantCulture)
            Dim endTime As String = String.Empty
            Dim validDays As Integer = 0
            ' With ForceManualLogOut, access lasts until the visit's ValidToTime; without a
            ' ValidToTime, #EndDate# becomes an empty string and #ValidDays# becomes 0.
            If globalSettings.ForceManualLogOut Then
                If vo.ValidToTime.HasValue Then
                    endTime = vo.ValidToTime.Value.ToString("MM/dd/yyyy HH:mm", System.Globalization.CultureInfo.InvariantCulture)
                    ' Whole days from today's midnight: a ValidToTime two days ahead at 18:30
                    ' gives a span of 2 days 18.5 hours, so 2. A time later today gives 0, and a
                    ' past time gives a negative count.
                    validDays = (vo.ValidToTime.Value - DateTime.Now.Date).Days
                End If
            Else
                ' Otherwise access ends at the coming midnight, formatted as tomorrow's date with
                ' 00:00, and counts as one day.
                endTime = DateTime.Now.Date.AddDays(1).ToString("MM/dd/yyyy HH:mm", System.Globalization.CultureInfo.InvariantCulture)
                validDays = 1
            End If

            ReplaceHashVisitor(xml, vo, False)
            xml = xml.Replace("#VisitOccasionID#", vo.ID.Number.ToString())
            xml = xml.Replace("#StartDate#", now)
            xml = xml.Replace("#NewWIFIUserName#", newWIFIUserName)
            xml = xml.Replace("#NewWIFIPassWord#", newWIFIPassword)
            ' These are the credentials already stored on the visit, distinct from the generated
            ' pair. The leading # keeps #WIFIUserName# from matching inside #NewWIFIUserName#, and
            ' a Nothing value simply removes the token.
            xml = xml.Replace("#WIFIUserName#", vo.WifiUserName)
            xml = xml.Replace("#WIFIPassWord#", vo.WifiPassword)
            xml = xml.Replace("#ValidDays#", validDays.ToString())
            xml = xml.Replace("#EndDate#", endTime)
            LogEvent.AddEventLog(Me, "Prepared jason", "SolveZo")
            LogEvent.AddEventLog(Me, "Try to create Http Web Request" & Me.Connection.IPAdress.Trim(), "SolveZo")

            ' The reply text is not kept; success below means only that the POST completed without
            ' an exception.
            SendHTTPReguest(Me.Connection.IPAdress, xml, "POST")

        Catch ex As Exception
            LogEvent.AddEventLog(Me, "Outer error:" & ex.Message, "SolveZo", EventLogEntryType.Error)
            Dim innerErrorText As String = String.Empty
            Try
                ' When there is no inner exception, this line throws NullReferenceException. The
                ' catch below logs it and leaves innerErrorText empty.
                LogEvent.AddEventLog(Me, ex.InnerException.Message, "SolveZo", EventLogEntryType.FailureAudit)
                innerErrorText = "Inner error:" & ex.InnerException.Message
            Catch innerEx As Exception
                LogEvent.AddEventLog(Me, innerEx.Message, "SolveZo", EventLogEntryType.Error)
            End Try
            ' Outer and inner messages are joined without a separator, and on this path the
            ' generated credentials are never applied.
            rResponse.ErrorMessage = ex.Message & innerErrorText
            rResponse.IsSuccess = False
            Return rResponse
        End Try
        ' Reached only after a send without an exception, with the same generated pair that was
        ' placed in the template.
        ApplyCredentials(rResponse, type, vo, newWIFIUserName, newWIFIPassword)
        rResponse.IsSuccess = True
        Return rResponse
    End Function

    ''' <summary>
    ''' Both view flags return True for this router type.
    ''' </summary>
    Public Overrides Function IsRequestCommandView() As Boolean
        Return True
    End Function
    Public Overrides Function IsTestConnectionView() As Boolean
        Return True
    End Function

End Class
