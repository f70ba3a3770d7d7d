' Creates a guest account on a web-managed controller with a single HTTP GET request. GetResponse
' builds the query from the Connection credentials, the visitor's fields and a start and end date.
' It sends the request and reads the whole body as XML into the nested response class. A status
' code of "0" copies the returned username and password into the result. Any other code, or any
' exception, is logged and returns IsSuccess False, so callers always get a RouterResponse rather
' than an exception.
Imports System.IO
Imports System.Net
Imports System.Web
Imports System.Xml.Serialization
Imports Alnovik.BusinessServices

' Example request:
' http(s)://IPADR/cgi-bin/sauth_armv5?username=&password=&method=create;firstName=...;surName=...;email=...;accountGroup=...;company=...;mobileNumber=...;phoneCode=...;endTime=yyyy-mm-dd;startTime=yyyy-mm-dd;timezone=Europe%2FStockholm;timeProfile=default

Public Class RouterMeru
    Inherits Router
    Private Const _id As String = "_meru23546ldjf34895u34904u23443"

    Public Overrides ReadOnly Property Name() As String
        Get
            Return "Meru - http(s)"
        End Get
    End Property

    Public Overrides ReadOnly Property ID() As String
        Get
            Return _id
        End Get
    End Property

    Public Overrides Function GetResponse(visitor As VisitOccasion, globalSettings As SolveZoGlobalSettings, type As RequestCommandType) As RouterResponse
        Dim result As New RouterResponse()
        Dim xmlString As String = String.Empty

        Try
            '
            ' Set up URL
            '
            Dim URL As String = Connection.IPAdress.Trim()
            Dim method As String = "create"
            Dim group As String = "Default"
            Dim endDateS As String = String.Empty
            ' With forced manual logout, the end date is the visit's valid-to date, or empty when
            ' there is none. Otherwise the account ends tomorrow. Dates use the yyyy-mm-dd
            ' format.
            If globalSettings.ForceManualLogOut Then
                If visitor.ValidToTime.HasValue Then
                    ' The invariant culture keeps the yyyy-MM-dd output independent of the
                    ' thread's culture, e.g. a date written with a different calendar or digits.
                    endDateS = visitor.ValidToTime.Value.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture)
                End If
            Else
                ' Uses today's date with the time stripped, so an account created at 23:50 still
                ' ends on the following date.
                endDateS = DateTime.Now.Date.AddDays(1).ToString("yyyy-MM-dd", CultureInfo.InvariantCulture)
            End If

            '
            ' Fix dates and timezone
            '
            Dim timezone As String = "Europe%2FStockholm"
            Dim timeProfile As String = "default"

            ' The start date is always today, formatted the same way as the end date.
            Dim startDate As String = DateTime.Now.Date.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture)

            ' The credentials and visitor fields are URL-encoded. Surname is always sent as "no".
            URL += "?username=" + HttpUtility.UrlEncode(Connection.UserName) + "&password=" + HttpUtility.UrlEncode(Connection.PassWord) + "&method=" + method + "&firstName=" + HttpUtility.UrlEncode(visitor.Visitor.FullName) + "&surname=no&email=" + HttpUtility.UrlEncode(visitor.Visitor.Email) + "&accountGroup=" + group + "&company=" + HttpUtility.UrlEncode(visitor.Visitor.Company) + "&mobileNumber=" + HttpUtility.UrlEncode(visitor.Visitor.CellPhone) + "&phoneCode=" + HttpUtility.UrlEncode(visitor.Visitor.Phone) + "&endTime=" + endDateS + "&startTime=" + startDate + "&timezone=" + timezone + "&timeProfile=" + timeProfile
            ' Contains matches "https" anywhere in the URL, including the query. The protocol
            ' setting is process-wide and affects every later request, and any failure setting it
            ' is ignored.
            If URL IsNot Nothing AndAlso URL.Contains("https") Then
                Try
                    ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
                Catch ex As Exception
                End Try
            End If
            ' Masks the password in the log by replacing the exact encoded segment; the trailing
            ' "&" matches because "&method=" always follows the password.
            LogEvent.AddEventLog(Me, String.Format("WIFI Create Request URL:{0}", URL.Replace("&password=" + HttpUtility.UrlEncode(Connection.PassWord) + "&", "&password=*****&")), "SolveZo", EventLogEntryType.Information, 0)

            '
            ' Create the Web request object
            '
            Dim wfRequest As HttpWebRequest = CType(WebRequest.Create(URL), HttpWebRequest)
            ' Execute the Web request.
            LogEvent.AddEventLog(Me, "WIFI Execute the Request", "SolveZo", EventLogEntryType.Information, 0)
            ' GetResponse throws a WebException for error HTTP statuses, which the outer Catch
            ' logs.
            Using wfResponse As HttpWebResponse = CType(wfRequest.GetResponse(), HttpWebResponse)
                LogEvent.AddEventLog(Me, "WIFI Read data via the response stream", "SolveZo", EventLogEntryType.Information, 0)
                ' Read data via the response stream
                Using resStream As Stream = wfResponse.GetResponseStream()
                    LogEvent.AddEventLog(Me, "WIFI Read data via the response stream", "SolveZo", EventLogEntryType.Information, 0)
                    Using reader As New StreamReader(resStream)
                        xmlString = reader.ReadToEnd()
                    End Using
                End Using
            End Using
            LogEvent.AddEventLog(Me, "WIFI Get response", "SolveZo", EventLogEntryType.Information, 0)
            ' The body is parsed by XMLHelper.XmlStringToObject into the nested response type and
            ' cast to it.
            Dim responseXMLRouter As response = DirectCast(XMLHelper.XmlStringToObject(xmlString, GetType(response)), response)

            LogEvent.AddEventLog(Me, "WIFI Get Response Status code", "SolveZo", EventLogEntryType.Information, 0)
            ' if response 0 is ok !
            If responseXMLRouter.status.code.Trim().Equals("0") Then
                response_Credentials(result, responseXMLRouter)
                result.IsSuccess = True

            Else
                Dim number As Integer = -1
                If Not String.IsNullOrEmpty(responseXMLRouter.status.code.Trim()) Then
                    ' A non-numeric code makes Convert.ToInt32 throw, and the outer Catch then
                    ' logs the raw XML; an empty code is looked up as -1.
                    number = Convert.ToInt32(responseXMLRouter.status.code.Trim())
                End If
                LogEvent.AddEventLog(Me, "Wifi error code:" + WifiErrorCodesMERU.GetErrorCode(number) + " Message:" + responseXMLRouter.status.message, "SolveZo", EventLogEntryType.Information, 0)
                result.IsSuccess = False
            End If

        Catch ex As Exception
            ' xmlString is still empty if the failure came before the body was read, so the log
            ' then shows no XML.
            Dim inner As String = " InnerException : Nothing"
            If ex.InnerException IsNot Nothing Then
                inner = String.Format(" InnerException : {0}", ex.InnerException.ToString())
            End If
            LogEvent.AddEventLog(Me, "Wifi general error :" + ex.Message + inner + " xml:" + xmlString, "SolveZo", EventLogEntryType.Information, 0)
            result.IsSuccess = False
        End Try
        Return result

    End Function

    ''' <summary>
    ''' Copies only the account name and password; the returned start and end times are not used.
    ''' </summary>
    Private Shared Sub response_Credentials(result As RouterResponse, responseXMLRouter As response)
        result.Password = responseXMLRouter.account.password
        result.UserName = responseXMLRouter.account.username
    End Sub

    ''' <summary>
    ''' Its nesting (status with code and message, account with credentials and times) is what the
    ''' status check and response_Credentials read.
    ''' </summary>
    Public Class response
        Public status As New status2
        Public account As New account2

        Public Class status2
            Public code As String = String.Empty
            Public message As String = String.Empty
        End Class

        Public Class account2
            Public username As String = String.Empty
            Public password As String = String.Empty
            Public startTimeT As String = String.Empty
            Public endTimeT As String = String.Empty
        End Class
    End Class

End Class
