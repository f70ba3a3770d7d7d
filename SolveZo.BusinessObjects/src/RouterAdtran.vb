' Creates a guest Wi-Fi account on a device by posting an XML document over HTTP. GetResponse
' generates a letter user name and a numeric password. It fills the placeholders of the configured
' request template with them, the escaped visitor name and the start and end times, then passes
' the finished XML to SendHTTPReguest. That method posts it with Basic authentication from the
' connection settings and reports failure through its Boolean result and a ByRef error string,
' which GetResponse copies into the RouterResponse. The generated credentials are returned only
' when the post succeeds.
Imports Alnovik.BusinessServices
Imports System.Xml
Imports System.Text
Imports System.ComponentModel

Public Class RouterAdtran
    Inherits Router
    Private Const _id As String = "_adtran4365trtgwert6546546"
    Public Sub New()
    End Sub

    Public Overrides ReadOnly Property Name() As String
        Get
            Return "Adtran - (Http)"

        End Get
    End Property

    Public Overrides ReadOnly Property ID() As String
        Get
            Return _id
        End Get
    End Property

    ''' <summary>
    ''' Returns True once GetResponse yields a response. HttpWebRequest throws WebException for
    ''' error statuses and timeouts, so True means the device answered with a success or redirect
    ''' status. On False, errors holds the exception message followed directly by any response body.
    ''' On True, errors is left untouched and the response body is only logged.
    ''' </summary>
    Private Function SendHTTPReguest(ByVal url As String, ByVal xml As String, ByRef errors As String) As Boolean
        ' The TLS setting is process-wide and is applied only when the address contains "https",
        ' compared case-sensitively. A failure to set it is ignored, and the request goes ahead
        ' with the current protocols.
        If Not url Is Nothing AndAlso url.Contains("https") Then
            Try
                System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls11 Or System.Net.SecurityProtocolType.Tls12
            Catch ex As Exception
            End Try
        End If

        Dim request As System.Net.HttpWebRequest = System.Net.WebRequest.Create(url)
        request.ContentType = "application/xml"
        request.Accept = "application/xml"


        ' The Basic header is built up front so the first request already carries credentials. For
        ' example, user "a" and password "b" give "a:b", Base64 "YTpi", header "Basic YTpi". ASCII
        ' encoding turns any non-ASCII character into "?".
        Dim authInfo As String = String.Format("{0}:{1}", Connection.UserName, Connection.PassWord)
        authInfo = Convert.ToBase64String(Encoding.ASCII.GetBytes(authInfo))
        Dim header As String = String.Format("{0} {1}", "Basic", authInfo)
        request.Headers("Authorization") = header

        ' Five seconds. A timeout surfaces as a WebException without a Response, so errors then
        ' holds only the message.
        request.Timeout = 5000
        request.Method = "POST"
        request.Credentials = New System.Net.NetworkCredential(Connection.UserName, Connection.PassWord)
        LogEvent.AddEventLog(Me, "Try to write XML via Stream Writer")
        ' Connection failures while opening the request stream are not caught here and propagate
        ' to the outer Try in GetResponse.
        Dim streamWriter As New IO.StreamWriter(request.GetRequestStream())
        streamWriter.Write(xml)
        streamWriter.Close()
        LogEvent.AddEventLog(Me, "1)Try to executing the request:xml:" & xml)

        Dim response As System.Net.HttpWebResponse = Nothing
        Try
            response = request.GetResponse()
        Catch ex As System.Net.WebException
            errors = ex.Message
            LogEvent.AddEventLog(Me, "ResponsError1" & ex.Message, "SolveZo", EventLogEntryType.Error)
            If ex.Response IsNot Nothing Then
                Dim stream_ As New IO.StreamReader(ex.Response.GetResponseStream())
                Dim errorBody As String = stream_.ReadToEnd()
                stream_.Close()
                ex.Response.Close()
                errors = errors & errorBody
                LogEvent.AddEventLog(Me, "ResponsError2" & errorBody, "SolveZo", EventLogEntryType.Error)
            End If
            Return False
        End Try

        LogEvent.AddEventLog(Me, "try to Receiving stream from response stream")
        Dim streamReader_ As IO.StreamReader
        streamReader_ = New IO.StreamReader(response.GetResponseStream())
        Dim returnString = streamReader_.ReadToEnd()
        LogEvent.AddEventLog(Me, "try to Reading data from Received stream")
        LogEvent.AddEventLog(Me, "===================================READ DATA===============================")
        LogEvent.AddEventLog(Me, returnString)
        LogEvent.AddEventLog(Me, "===================================READ END===============================")
        LogEvent.AddEventLog(Me, "StatusCode = " & response.StatusCode.ToString())

        ' The enum name, such as "OK", not the numeric code, is what gets logged and looked up.
        Dim statusCode As String = response.StatusCode.ToString.Trim()
        streamReader_.Close()
        response.Close()

        LogEvent.AddEventLog(Me, statusCode & " Wifi error code:" & WifiErrorCodesCISCOISE.GetErrorCode(statusCode))
        Return True
    End Function

    Public Overrides Function GetResponse(ByVal visitor As VisitOccasion, ByVal globalSettings As SolveZoGlobalSettings, ByVal type As RequestCommandType) As RouterResponse
        Dim response As New RouterResponse
        Dim NewWIFIUserName As String = RouterHandler.CreateRandomCharter(Connection.GeneratedUserNameLength)
        Dim NewWIFIPassWord As String = RouterHandler.CreateRandomNumeric(Connection.GeneratedPasswordLength)
        ' #NEWLINE# markers in the stored template become spaces before any other placeholder is
        ' filled.
        Dim requestQuery As String = RequestCommand(type).Replace("#NEWLINE#", " ")
        Dim indexCounter = 0
        Dim errorString As String = String.Empty

        Try
            '========Get From Visitor Days=========
            Dim newVisitStartDate As String = DateTime.Now.ToString("yyyy-MM-dd HH:mm", System.Globalization.CultureInfo.InvariantCulture)
            Dim newVisitEndDate As String = String.Empty
            ' With ForceManualLogOut the end is the visitor's ValidToTime, or empty if there is
            ' none. Otherwise it is the next midnight; for example, at 14:40 the end is the
            ' following day formatted as "yyyy-MM-dd 00:00".
            If globalSettings.ForceManualLogOut Then
                If visitor.ValidToTime.HasValue Then
                    newVisitEndDate = visitor.ValidToTime.Value.ToString("yyyy-MM-dd HH:mm", System.Globalization.CultureInfo.InvariantCulture)
                End If

            Else
                newVisitEndDate = DateTime.Now.Date.AddDays(1).ToString("yyyy-MM-dd HH:mm", System.Globalization.CultureInfo.InvariantCulture)
            End If

            'Set the userName to visitor ID if specified
            If requestQuery.Contains("#SETUSERNAME=OCCASSIONID#") Then
                NewWIFIUserName = "VL" & visitor.ID.Number.ToString
                requestQuery = requestQuery.Replace("#SETUSERNAME=OCCASSIONID#", String.Empty)
            End If

            ' Only the visitor name is XML-escaped. The other inserted values are generated
            ' letters and digits, the occasion number or formatted dates.
            requestQuery = requestQuery.Replace("#DisplayName#", System.Security.SecurityElement.Escape(visitor.Visitor.FullName))
            requestQuery = requestQuery.Replace("#StartDate#", newVisitStartDate)
            requestQuery = requestQuery.Replace("#LastDate#", newVisitEndDate)
            requestQuery = requestQuery.Replace("#PassWord#", NewWIFIPassWord)
            requestQuery = requestQuery.Replace("#UserName#", NewWIFIUserName)
            ' CR LF pairs are removed first, then any remaining LF; a lone CR is kept.
            requestQuery = requestQuery.Replace(vbCrLf, "")
            requestQuery = requestQuery.Replace(vbLf, "") ' a XML will never accept Chr(10)
            LogEvent.AddEventLog(Me, "Prepared xml:" & requestQuery)
            LogEvent.AddEventLog(Me, "Try to create Http Web Request" & Connection.IPAdress.Trim)
            'Create the request
            If Not SendHTTPReguest(Connection.IPAdress.Trim, requestQuery, errorString) Then
                'Problem in http web request
                response.ErrorMessage = errorString
                response.IsSuccess = False
                Return response
            End If

        Catch ex As Exception
            LogEvent.AddEventLog(Me, "Outer error:" & ex.Message, "SolveZo", System.Diagnostics.EventLogEntryType.Error)
            response.ErrorMessage = ex.Message
            response.IsSuccess = False
            Return response
        End Try
        ' Credentials are set only on this path, so a failed result carries no user name or
        ' password.
        response.UserName = NewWIFIUserName
        response.Password = NewWIFIPassWord
        response.IsSuccess = True

        Return response

    End Function

    Public Overrides Function IsRequestCommandView() As Boolean

        Return True

    End Function

    ''' <summary>
    ''' Uses only #UserName# and #PassWord#, with the password inside literal double quotes. With
    ''' this template the name and date replacements in GetResponse have no effect.
    ''' </summary>
    Public Overrides Function DefaultTextRequestCommand() As String
        Dim xmlString As String = "<internaluser><name>#UserName#</name><password>""#PassWord#""</password><password_confirmation>""#PassWord#""</password_confirmation><role_id>2</role_id>Example Company<max_num_login>1</max_num_login><never_expire>1</never_expire><enabled>1</enabled></internaluser>"
        Return xmlString
    End Function

    Public Overrides Function IsTestConnectionView() As Boolean

        Return True

    End Function

End Class
