' Sends a guest Wi-Fi request to the configured router as an HTTP POST with an XML body built from
' a text template. RouterGeneralXML.GetResponse fills the command's #...# placeholders with visit
' data, dates and generated credentials. It then calls the overridable SendHTTPReguest, which
' posts to Connection.IPAdress and logs the reply; the RouterResponse is passed in so an override
' can fill it. RouterSWEDOLXML keeps GetResponse but overrides the send to take the user name and
' password from the router's XML reply. It also gives ApplyCredentials an empty body, so nothing
' is applied after the send.
Imports System.Text
Imports System.Net
Imports System.IO
Imports Alnovik.BusinessServices
Imports System.Xml

Public Class RouterGeneralXML
    Inherits Router
    ''' <summary>
    ''' Identifier returned by ID; because this constant is private, RouterSWEDOLXML declares its
    ''' own.
    ''' </summary>
    Private Const _id As String = "_generalXML4365trtgwert6546546"

    Public Overrides ReadOnly Property Name As String
        Get
            Return "General - XML (Post, UTF8)"
        End Get
    End Property

    Public Overrides ReadOnly Property ID As String
        Get
            Return _id
        End Get
    End Property

    ''' <summary>
    ''' Posts xml to url with the router's network credentials and logs the reply. It returns True
    ''' whenever it returns at all, since failures leave as exceptions to GetResponse. This version
    ''' leaves routerResponse unchanged.
    ''' </summary>
    Protected Overridable Function SendHTTPReguest(url As String, xml As String, ByVal routerResponse As RouterResponse) As Boolean
        ' The protocol choice is process-wide, and a platform that rejects it throws an error that
        ' is swallowed.
        If url IsNot Nothing AndAlso url.Contains("https") Then
            Try
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
            Catch ex As Exception

            End Try
        End If

        Dim request As HttpWebRequest = HttpWebRequest.Create(url)
        ' Byte count, not character count: each "é" in the body adds 2 bytes, not 1.
        request.ContentLength = Encoding.UTF8.GetBytes(xml).Length
        ' Five seconds, in milliseconds, for both GetRequestStream and GetResponse.
        request.Timeout = 5000
        request.Method = "POST"
        request.Credentials = New NetworkCredential(Connection.UserName, Connection.PassWord)
        request.PreAuthenticate = True
        request.KeepAlive = False
        LogEvent.AddEventLog(Me, "Try to write XML via Stream Writer", "SolveZo")
        ' The body must be written and the stream closed before GetResponse; the default UTF-8
        ' encoding without a byte-order mark matches ContentLength.
        Using oStream As New StreamWriter(request.GetRequestStream())
            oStream.Write(xml)
            oStream.Close()
        End Using
        LogEvent.AddEventLog(Me, "1)Try to executing the request", "SolveZo")
        ' HTTP error statuses throw WebException here instead of returning, and GetResponse
        ' reports them as failures.
        Using response As HttpWebResponse = request.GetResponse()
            LogEvent.AddEventLog(Me, "try to Receiving stream from response stream", "SolveZo")
            Using respStream As New StreamReader(response.GetResponseStream())

                LogEvent.AddEventLog(Me, "try to Reading data from Received stream", "SolveZo")
                LogEvent.AddEventLog(Me, "===================================READ DATA===============================", "SolveZo")
                ' The reply is read only for the log; nothing from it reaches the RouterResponse
                ' in this version.
                LogEvent.AddEventLog(Me, respStream.ReadToEnd(), "SolveZo")
                LogEvent.AddEventLog(Me, "===================================READ END===============================", "SolveZo")
                LogEvent.AddEventLog(Me, "StatusCode = " & response.StatusCode.ToString(), "SolveZo")
            End Using
        End Using

        Return True
    End Function
    Public Overrides Function GetResponse(vo As VisitOccasion, globalSettings As SolveZoGlobalSettings, type As RequestCommandType) As RouterResponse
        Dim rResponse As New RouterResponse
        ' The generated user name and password have the same length, GeneratedUserNameLength.
        Dim newWIFIUserName As String = RouterHandler.CreateRandomCharter(Connection.GeneratedUserNameLength)
        Dim newWIFIPassword As String = RouterHandler.CreateRandomCharter(Connection.GeneratedUserNameLength)
        Dim xml As String = RequestCommand(type).Replace("#NEWLINE#", " ")
        Try

            Dim now As String = DateTime.Now.ToString("MM/dd/yyyy HH:mm", System.Globalization.CultureInfo.InvariantCulture)
            Dim endTime As String = String.Empty
            Dim validDays As Integer = 0
            ' Forced log-out follows the visit's ValidToTime; without one, the end date stays
            ' empty and the day count stays 0.
            If globalSettings.ForceManualLogOut Then
                If vo.ValidToTime.HasValue Then
                    endTime = vo.ValidToTime.Value.ToString("MM/dd/yyyy HH:mm", System.Globalization.CultureInfo.InvariantCulture)
                    ' Days from today's midnight: a ValidToTime three days ahead at 09:00 gives 3
                    ' days 9 hours, so 3.
                    validDays = (vo.ValidToTime.Value - DateTime.Now.Date).Days
                End If
            Else
                ' Otherwise access ends at the next midnight and counts as one day.
                endTime = DateTime.Now.Date.AddDays(1).ToString("MM/dd/yyyy HH:mm", System.Globalization.CultureInfo.InvariantCulture)
                validDays = 1
            End If


            ReplaceHashVisitor(xml, vo, False)
            xml = xml.Replace("#VisitOccasionID#", vo.ID.Number.ToString())
            xml = xml.Replace("#StartDate#", now)
            xml = xml.Replace("#NewWIFIUserName#", newWIFIUserName)
            xml = xml.Replace("#NewWIFIPassWord#", newWIFIPassword)
            ' The leading # keeps these tokens from matching inside #NewWIFIUserName# and
            ' #NewWIFIPassWord#.
            xml = xml.Replace("#WIFIUserName#", vo.WifiUserName)
            xml = xml.Replace("#WIFIPassWord#", vo.WifiPassword)
            xml = xml.Replace("#ValidDays#", validDays.ToString())
            xml = xml.Replace("#EndDate#", endTime)

            LogEvent.AddEventLog(Me, "Prepared xml", "SolveZo")

            LogEvent.AddEventLog(Me, "Try to create Http Web Request" & Me.Connection.IPAdress, "SolveZo")
            ' The Boolean result is ignored; a send counts as successful when no exception escapes
            ' it.
            SendHTTPReguest(Me.Connection.IPAdress, xml, rResponse)

        Catch ex As Exception
            LogEvent.AddEventLog(Me, "Outer error:" & ex.Message, "SolveZo", EventLogEntryType.Error)
            Dim innerErrorText As String = String.Empty
            Try
                ' With no inner exception, this access throws NullReferenceException, which is
                ' logged below, and innerErrorText stays empty.
                LogEvent.AddEventLog(Me, ex.InnerException.Message, "SolveZo", EventLogEntryType.FailureAudit)
                innerErrorText = "Inner error:" & ex.InnerException.Message
            Catch innerEx As Exception
                LogEvent.AddEventLog(Me, innerEx.Message, "SolveZo", EventLogEntryType.Error)
            End Try
            ' Messages are joined without a separator, and ApplyCredentials is skipped on failure.
            rResponse.ErrorMessage = ex.Message & innerErrorText
            rResponse.IsSuccess = False
            Return rResponse
        End Try

        ' For RouterSWEDOLXML this call does nothing, because its override is empty.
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

Public Class RouterSWEDOLXML
    Inherits RouterGeneralXML
    ''' <summary>
    ''' Own identifier; the private constant in RouterGeneralXML is not visible here.
    ''' </summary>
    Private Const _id As String = "_eltavanXML4365trtgwert6546546"

    Public Overrides ReadOnly Property Name As String
        Get
            Return "ELTAVAN - XML (Post, UTF8)"
        End Get
    End Property

    Public Overrides ReadOnly Property ID As String
        Get
            Return _id
        End Get
    End Property

    ''' <summary>
    ''' Sends the same request as the base class, but also parses the reply as XML and fills
    ''' routerResponse from it.
    ''' </summary>
    Protected Overrides Function SendHTTPReguest(url As String, xml As String, routerResponse As RouterResponse) As Boolean
        If url IsNot Nothing AndAlso url.Contains("https") Then
            Try
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
            Catch ex As Exception

            End Try
        End If
        Dim request As HttpWebRequest = HttpWebRequest.Create(url)
        request.ContentLength = Encoding.UTF8.GetBytes(xml).Length
        request.Timeout = 5000
        request.Method = "POST"
        request.Credentials = New NetworkCredential(Connection.UserName, Connection.PassWord)
        request.PreAuthenticate = True
        request.KeepAlive = False

        LogEvent.AddEventLog(Me, "Try to write XML via Stream Writer", "SolveZo")
        Using oStream As New StreamWriter(request.GetRequestStream())
            oStream.Write(xml)
            oStream.Close()
        End Using
        LogEvent.AddEventLog(Me, "1)Try to executing the request", "SolveZo")
        Using response As HttpWebResponse = request.GetResponse()
            LogEvent.AddEventLog(Me, "Try to Receiving stream from response stream", "SolveZo")
            Using respStream As New StreamReader(response.GetResponseStream())
                Dim respText As String = respStream.ReadToEnd()
                Dim doc As New XmlDocument()
                ' A reply that is not well-formed XML makes LoadXml throw XmlException, which
                ' GetResponse turns into a failed response.
                doc.LoadXml(respText)
                LogEvent.AddEventLog(Me, "Try to GetElementsByTagName ", "SolveZo")
                ' The first create_time element supplies UserName and the first code element
                ' supplies Password, both trimmed. Item(0) is Nothing when a tag is absent, so
                ' reading InnerText then throws NullReferenceException and GetResponse reports
                ' failure.
                routerResponse.UserName = doc.GetElementsByTagName("create_time")(0).InnerText.Trim()
                routerResponse.Password = doc.GetElementsByTagName("code")(0).InnerText.Trim()
                LogEvent.AddEventLog(Me, "try to Reading data from Received stream", "SolveZo")
                LogEvent.AddEventLog(Me, "===================================READ DATA===============================", "SolveZo")
                ' The code is the guest password, so it is masked in the logged reply.
                doc.GetElementsByTagName("code")(0).InnerText = "********"
                ' OuterXml serialises the edited document, so only the logged copy carries the
                ' mask; routerResponse.Password keeps the value read above.
                LogEvent.AddEventLog(Me, doc.OuterXml, "SolveZo")
                LogEvent.AddEventLog(Me, "===================================READ END===============================", "SolveZo")
                LogEvent.AddEventLog(Me, "StatusCode = " & response.StatusCode.ToString(), "SolveZo")
            End Using
        End Using
        Return True
    End Function

    ''' <summary>
    ''' Empty, so the only credentials on the response are the ones SendHTTPReguest read from the
    ''' reply; the generated newWIFIUserName and newWIFIPassword go into the template but no
    ''' further.
    ''' </summary>
    Public Overrides Sub ApplyCredentials(ByVal routerRespons As RouterResponse, ByVal type As RequestCommandType, ByVal vo As VisitOccasion, newWIFIUserName As String, newWIFIPassword As String)

    End Sub

End Class
