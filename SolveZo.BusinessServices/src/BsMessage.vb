' Sends visitor notification mail, and wraps single data-layer calls for visit occasions as
' services. MailMessage extends the framework mail message with image and file attachments and two
' delivery paths. One is plain SMTP; the other is Exchange Web Services, using an OAuth
' client-credentials token fetched by GenerateToken. SendMailCommand runs on a new thread: it
' looks up the alert-recipient mail settings for the visit's location, fills subject and body
' through macro substitution, attaches the visitor snapshot, calls Send and logs the outcome. The
' remaining classes store their constructor arguments in fields; in ExecuteTask they pass them
' with the session to one VisitOccasion provider method, and any return value is exposed through a
' public Result field.
Imports System.Net.Mail
Imports Alnovik.BusinessServices
Imports SolveZo.BusinessObjects
Imports System.Threading
Imports System.Net
Imports System.Text
Imports System.IO
Imports System.Collections.Generic
Imports System.Net.Security
Imports System.Security.Cryptography.X509Certificates
Imports Newtonsoft.Json.Linq
Imports Microsoft.Exchange.WebServices.Data
Imports System.Web
Imports System.Net.Mime


''' <summary>
''' Adds a stored credential, an SMTP host and port, and an error text to the framework message.
''' Send reports failures through its ByRef argument and SendByThread through the errormessage
''' field, so neither throws when delivery fails.
''' </summary>
Public Class MailMessage
    Inherits System.Net.Mail.MailMessage
    ''' <summary>
    ''' Set only by SetAuthentication. While it is Nothing, the SMTP paths fall back to default
    ''' network credentials or, in Send, to no credentials.
    ''' </summary>
    Private _authenticationInfo As NetworkCredential
    ''' <summary>
    ''' Paths deleted by DeleteTempFiles in the Finally blocks of both send methods.
    ''' </summary>
    Private _tempFiles As New List(Of String)()
    ''' <summary>
    ''' Host and Port are read only by SendByThread; Send takes its own host and port arguments.
    ''' </summary>
    Public Host As String = String.Empty
    Public Port As Integer = 25
    Public errormessage As String = String.Empty

    Public Sub New(fromAddress As String, toAddress As String, subject As String, body As String, encoding As System.Text.Encoding)

        MyBase.New()
        'Set up defaults
        MyBase.From = New MailAddress(fromAddress)

        Dim recipients = toAddress.Split(";"c)
        For Each recipient In recipients
            MyBase.To.Add(recipient)
        Next

        MyBase.Subject = subject
        MyBase.Body = body
        MyBase.BodyEncoding = encoding
    End Sub


    ''' <summary>
    ''' Must be called before sending. The SMTP paths then use this credential instead of default
    ''' credentials; the modern-authentication path ignores it.
    ''' </summary>
    Public Sub SetAuthentication(username As String, password As String)
        _authenticationInfo = New NetworkCredential(username, password)
    End Sub

    Private Function CreateImageAttachment(img As System.Drawing.Image, name As String) As System.Net.Mail.Attachment
        Dim imgstream As New MemoryStream()

        img.Save(imgstream, System.Drawing.Imaging.ImageFormat.Jpeg)
        ' Rewound so the attachment reads the JPEG from its first byte rather than from the end
        ' left by Save.
        imgstream.Position = 0

        ' Spaces become underscores, and .jpg is appended unless the name already ends with it in
        ' any letter case: "Ann Lee" becomes "Ann_Lee.jpg", while "photo.JPG" is kept as it is.
        name = name.Replace(" ", "_")
        If Not name.ToLower().EndsWith(".jpg") Then
            name = name & ".jpg"
        End If

        Return New System.Net.Mail.Attachment(imgstream, name, "image/jpeg")
    End Function

    ''' <summary>
    ''' Switches the message to HTML and appends an img tag that refers to the picture by a fresh
    ''' GUID content ID. The same ID is set on the LinkedResource, which is what ties the tag to the
    ''' picture inside the HTML alternate view. On failure it logs and returns False instead of
    ''' throwing.
    ''' </summary>
    Public Function AddEmbeddedHtmlImageAttachment(img As System.Drawing.Image, name As String) As Boolean
        Try

            'Set HTML body to message
            IsBodyHtml = True

            'Add Image to the end of existing body text
            Dim imagename As String = Guid.NewGuid().ToString()
            ' Body must already hold its final text here, because the alternate view below is
            ' built from this string; later changes to Body do not reach that view.
            Body = Body & "<br><br><img src=cid:" & imagename & ">"

            'Create Mime message
            Dim av As AlternateView = AlternateView.CreateAlternateViewFromString(Body, Nothing, System.Net.Mime.MediaTypeNames.Text.Html)
            'Save image data to stream
            Dim imgstream As New MemoryStream()
            img.Save(imgstream, System.Drawing.Imaging.ImageFormat.Jpeg)
            imgstream.Position = 0
            'Add image to the stream end
            Dim pic As New LinkedResource(imgstream, System.Net.Mime.MediaTypeNames.Image.Jpeg)
            pic.ContentId = imagename
            av.LinkedResources.Add(pic)
            'Add stream to message
            AlternateViews.Add(av)
            Return True
        Catch exc As Exception
            My.Application.Log.WriteException(exc, TraceEventType.Critical, "Error adding image attachment from image stream")
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Returns False after logging, rather than throwing, when encoding or wrapping the image
    ''' fails.
    ''' </summary>
    Public Function AddImageAttachment(img As System.Drawing.Image, name As String) As Boolean
        Try
            Dim attachment As System.Net.Mail.Attachment = CreateImageAttachment(img, name)
            Attachments.Add(attachment)
            Return True
        Catch exc As Exception
            My.Application.Log.WriteException(exc, TraceEventType.Critical, "Error adding image attachment from image stream")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The file must exist when this is called: the attachment opens it, and its creation, write
    ''' and access times are copied into the content-disposition header.
    ''' </summary>
    Public Sub AddAttachment(filePath As String)
        Dim att As New System.Net.Mail.Attachment(filePath)
        With att.ContentDisposition
            .CreationDate = System.IO.File.GetCreationTime(filePath)
            .ModificationDate = IO.File.GetLastWriteTime(filePath)
            .ReadDate = System.IO.File.GetLastAccessTime(filePath)
        End With
        Attachments.Add(att)
    End Sub

    ''' <summary>
    ''' ModernAuthentication chooses between two exclusive paths. One is Exchange Web Services with
    ''' an app token, which ignores host, port, isAnonymous and any stored credential. The other is
    ''' SMTP, which uses them. Send failures are written to errormessage and the method returns
    ''' normally, so callers must check that string.
    ''' </summary>
    Public Sub Send(host As String, port As Integer, Authentication As Boolean, ModernAuthentication As Boolean, TenantID As String, ClientID As String, ClientSecret As String, Scope As String, Optional ByRef errormessage As String = "", Optional enableSSL As Boolean = False, Optional isAnonymous As Boolean = False, Optional vo As VisitOccasion = Nothing, Optional isCreateEvent As Boolean = False)

        If ModernAuthentication = True Then

            'accept only valid ssl certificates
            Try
                ' ServicePointManager settings are process-wide. This callback accepts a
                ' certificate only when no policy error is reported, and it applies to every later
                ' HTTPS connection in the process, not just this message.
                ServicePointManager.ServerCertificateValidationCallback = Function(se As Object, cert As X509Certificate, chain As X509Chain, sslerror As SslPolicyErrors) sslerror = SslPolicyErrors.None
                ' Assigning SecurityProtocol replaces the process-wide protocol set.
                ' GenerateToken, called next, replaces it again with TLS 1.1 plus TLS 1.2.
                If enableSSL Then ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
            Catch ex As Exception

            End Try
            Try

                ' GenerateToken signals failure with a string starting with "error:" rather than
                ' by throwing. That text is handed back unchanged as the error message, and the
                ' Finally below still runs DeleteTempFiles on Exit Sub.
                dim strToken as string=GenerateToken(tenantID, ClientID, ClientSecret, Scope)
                If strToken.StartsWith("error:") = True Then
                    errormessage = strToken
                    exit sub
                end if

                'create ews service object
                Dim service As New ExchangeService((ExchangeVersion.Exchange2016))
                service.Url = New Uri("https://outlook.office365.com/EWS/Exchange.asmx")

                Dim credentials As New Microsoft.Exchange.WebServices.Data.OAuthCredentials(strToken)
                service.Credentials = credentials
                ' The mail is sent as the mailbox given by From.ToString(); for an address built
                ' from a bare string, that is just the address.
                service.ImpersonatedUserId = New ImpersonatedUserId(ConnectingIdType.SmtpAddress, Me.From.ToString())

                ' A calendar invitation is created only when a visit occasion is supplied and
                ' isCreateEvent is True. Its start and end come from the visit's PrebookedTime and
                ' ValidToTime.
                If Not vo Is Nothing AndAlso isCreateEvent = True Then
                    Dim appointment As New Appointment(service)

                    ' To and CC recipients alike become required attendees.
                    For Each recipient In Me.To
                        appointment.RequiredAttendees.Add(recipient.ToString())
                    Next

                    For Each recipient In Me.CC
                        appointment.RequiredAttendees.Add(recipient.ToString())
                    Next

                    For Each attach In Me.Attachments
                        appointment.Attachments.AddFileAttachment(attach.Name, attach.ContentStream)
                    Next

                    appointment.Subject = Me.Subject
                    appointment.Body = Me.Body
                    appointment.Start = vo.PrebookedTime.Value
                    appointment.End = vo.ValidToTime.Value
                    ' SendToAllAndSaveCopy mails the invitations and also keeps the appointment in
                    ' the impersonated mailbox's calendar.
                    appointment.Save(SendInvitationsMode.SendToAllAndSaveCopy)
                Else
                    ' SendMailCommand passes no visit occasion to Send, so its calls always take
                    ' this mail branch.
                    Dim message As New EmailMessage(service)
                    message.From = Me.From.ToString()

                    For Each recipient In Me.To
                        message.ToRecipients.Add(recipient.ToString())
                    Next

                    For Each recipient In Me.CC
                        message.CcRecipients.Add(recipient.ToString())
                    Next

                    message.Subject = Me.Subject
                    message.Body = Me.Body
                    For Each attach In Me.Attachments
                        message.Attachments.AddFileAttachment(attach.Name, attach.ContentStream)
                    Next
                    message.Send()
                End If

            Catch exc As Exception
                ' The inner exception's message is appended with no separator, so the two messages
                ' run together in one string.
                Dim extext As String = String.Empty
                If Not exc.InnerException Is Nothing Then extext = exc.InnerException.Message
                errormessage = exc.Message & extext
                Return
            Finally
                DeleteTempFiles()
            End Try
        Else
            Dim smtpClient As New SmtpClient()

            smtpClient.Host = host
            smtpClient.Port = port
            'accept only valid ssl certificates
            Try
                ' Setting the process-wide callback to Nothing restores default certificate
                ' validation, undoing a callback installed by an earlier modern-authentication
                ' send.
                ServicePointManager.ServerCertificateValidationCallback = Nothing
                If enableSSL Then ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
                smtpClient.DeliveryMethod = SmtpDeliveryMethod.Network
            Catch ex As Exception

            End Try
            ' A stored credential wins. Without one, isAnonymous sends with no credentials;
            ' otherwise the process's Windows identity is used.
            If _authenticationInfo Is Nothing Then
                'We assume that we use Windows-Authentication
                If isAnonymous Then
                    smtpClient.UseDefaultCredentials = False
                Else
                    smtpClient.Credentials = CredentialCache.DefaultNetworkCredentials
                End If
            Else
                smtpClient.UseDefaultCredentials = False
                smtpClient.Credentials = _authenticationInfo
            End If
            ' EnableSsl is only ever switched on here, so a False argument leaves the client at
            ' its default.
            If enableSSL Then
                smtpClient.EnableSsl = True
            End If

            Try

                smtpClient.Send(Me)
            Catch exc As Exception
                Dim extext As String = String.Empty
                If Not exc.InnerException Is Nothing Then extext = exc.InnerException.Message
                errormessage = exc.Message & extext
                Return
            Finally
                DeleteTempFiles()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Sends over SMTP using the Host and Port fields and always forces TLS 1.2, without setting
    ''' EnableSsl. It has no anonymous option: without a stored credential it uses default network
    ''' credentials. Only the top exception message reaches the errormessage field.
    ''' </summary>
    Public Sub SendByThread()
        Dim smtpClient As New SmtpClient(Host)

        smtpClient.Port = Port
        'accept only valid ssl certificates
        Try
            ServicePointManager.ServerCertificateValidationCallback = Nothing
            ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
            smtpClient.DeliveryMethod = SmtpDeliveryMethod.Network
        Catch ex As Exception

        End Try
        If _authenticationInfo Is Nothing Then
            'We assume that we use Windows-Authentication
            smtpClient.Credentials = CredentialCache.DefaultNetworkCredentials
        Else
            smtpClient.UseDefaultCredentials = False
            smtpClient.Credentials = _authenticationInfo
        End If
        Try

            smtpClient.Send(Me)
        Catch exc As Exception
            errormessage = exc.Message
            Return
        Finally
            DeleteTempFiles()
        End Try
    End Sub

    ''' <summary>
    ''' Makes an OAuth 2.0 client-credentials request to the tenant's v2.0 token endpoint and
    ''' returns the access_token value. Every failure comes back as "error:" followed by the
    ''' exception message instead of an exception, including a timeout, an HTTP error status or a
    ''' response without access_token.
    ''' </summary>
    Public Function GenerateToken(TenantID As String, ClientID As String, ClientSecret As String, Scope As String) As String

        ' ensures that the code goes through with https ( TLS 1.1 and TLS 1.2 ) if the host server doesn't have them enabled as default.
        Try
            ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
        Catch ex As Exception
        End Try
        ' The sign-in service's address comes from the environment setting SolveZo_SignInAddress, if set.
        Dim url As String = If(Environment.GetEnvironmentVariable("SolveZo_SignInAddress"), "https://login.microsoftonline.com/") & TenantID & "/oauth2/v2.0/token"
        ' With tenant T1 and no override, the address is the sign-in host followed by
        ' "T1/oauth2/v2.0/token".
        Dim request As HttpWebRequest = DirectCast(HttpWebRequest.Create(url), HttpWebRequest)
        Try
            ' The 5000 ms limit applies both to opening the request stream and to waiting for the
            ' response.
            request.Timeout = 5000
            request.PreAuthenticate = True

            request.KeepAlive = False
            request.Method = WebRequestMethods.Http.Post
            request.ContentType = "application/x-www-form-urlencoded"

            ' Write request stream
            Dim postData = New StringBuilder
            ' The body is form-encoded as key=value pairs, each ending in '&', e.g.
            ' grant_type=client_credentials&client_id=...&client_secret=...&scope=...&. Only the
            ' secret is URL-encoded; the other values are sent exactly as given.
            postData.AppendFormat("{0}={1}&", "grant_type", "client_credentials")
            postData.AppendFormat("{0}={1}&", "client_id", ClientID)
            postData.AppendFormat("{0}={1}&", "client_secret", HttpUtility.UrlEncode(ClientSecret))
            postData.AppendFormat("{0}={1}&", "scope", Scope)
            Dim PostDataStr = postData.ToString()
            ' end: Write request stream

            Using writer = New StreamWriter(request.GetRequestStream())
                writer.Write(PostDataStr)
                writer.Close()
            End Using

            Dim response As HttpWebResponse = DirectCast(request.GetResponse(), HttpWebResponse)
            Dim sr1 = New StreamReader(response.GetResponseStream())
            Dim responseStr = sr1.ReadToEnd()

            ' If the response has no access_token, the indexer returns Nothing and ToString
            ' throws; the Catch turns that into an "error:" string.
            Dim tokenObject As JObject = JObject.Parse(responseStr)
            Return tokenObject("access_token").ToString()

        Catch ex As Exception
            Return "error:" & ex.Message

        End Try
    End Function

    ''' <summary>
    ''' Errors are swallowed so that cleanup in a Finally block never replaces the send result. A
    ''' failing delete ends the loop, leaving any later files in place.
    ''' </summary>
    Private Sub DeleteTempFiles()
        Try
            For Each entry In _tempFiles
                File.Delete(entry)
            Next
        Catch exc As Exception
            'Well here is a problem. We should inform the administrator...
        End Try
    End Sub
End Class

Public Class SendMailCommand

    Private _visitOccasion As VisitOccasion = Nothing
    Private _globalSets As SolveZoGlobalSettings = Nothing
    Private _localSets As SolveZoLocalSettings = Nothing

    ''' <summary>
    ''' Stores the inputs in fields and returns at once, while the mail is sent on a new foreground
    ''' thread, so the caller gets no result or error back. Calling Execute again on the same
    ''' instance before that thread has read the fields changes what it sends.
    ''' </summary>
    Public Sub Execute(vo As VisitOccasion, globalSets As SolveZoGlobalSettings, localSets As SolveZoLocalSettings)
        _visitOccasion = vo
        _globalSets = globalSets
        _localSets = localSets

        Dim th As Thread = New Thread(AddressOf SendMail)
        th.Start()
    End Sub

    Private Sub SendMail()

        ' Only the first settings entry whose LocationID matches the visit's location number is
        ' used; if there is none, nothing is sent.
        Dim sendMailTo = _globalSets.AlertRecipientMessagingSettings.Where(Function(ms) ms.LocationID = _visitOccasion.Location.ID.Number).FirstOrDefault()
        If sendMailTo Is Nothing Then Return

        If sendMailTo.MailSettings.SendMailToHost = False Then Return
        If sendMailTo.MailSettings.ActivateConfirmVisitorMail = False Then Return

        Dim QrLink As String = "LINK TO QR"

        ' Only "swe" yields a translated link text; every other language code, listed or not, gets
        ' the default text.
        Select Case _localSets.LanguageSpecificShortName
            Case "ar"
                QrLink = "LINK TO QR"
            Case "de"
                QrLink = "LINK TO QR"
            Case "dk"
                QrLink = "LINK TO QR"
            Case "fi"
                QrLink = "LINK TO QR"
            Case "no"
                QrLink = "LINK TO QR"
            Case "ru"
                QrLink = "LINK TO QR"
            Case "swe"
                QrLink = "Länk till QR kod"
            Case Else
                QrLink = "LINK TO QR"
        End Select
        With sendMailTo.MailSettings

            'Don't send out mail if no one is defined to receive it.
            If .ToEmailAddress.Trim() = String.Empty Then Return

            Alnovik.BusinessServices.LogEvent.AddEventLog(Me, "SendMail: Try to send mail to:" & .ToEmailAddress, "SolveZo", EventLogEntryType.Information, Convert.ToInt32(_visitOccasion.ID.Number))

            ' Body and subject go through the same macro expansion with different flags, and only
            ' the body receives the QR link text.
            Dim MailBody As String = VisitOccasionMacro.ApplyMacros(.MessageBody, _visitOccasion, _globalSets, True, True, QrLink)
            Dim MailSubject As String = VisitOccasionMacro.ApplyMacros(.MessageSubject, _visitOccasion, _globalSets, False, True, "")
            Dim strLogMSG As String = String.Empty

            Try


                ' ToEmailAddress may hold several semicolon-separated addresses, which the
                ' MailMessage constructor splits into separate recipients.
                Dim msg As MailMessage = New BusinessServices.MailMessage(.From, .ToEmailAddress, MailSubject, MailBody, System.Text.Encoding.UTF8)
                msg.IsBodyHtml = True
                strLogMSG = "MailFrom:" & .From & " EmailTo:" & .ToEmailAddress & " Subject:" & MailSubject & " Body:" & MailBody

                If .UseAuthentication = True Then
                    msg.SetAuthentication(.AuthenticationUserName, .AuthenticationPassword)
                End If
                ' CC is added as one string; the framework collection parses comma-separated
                ' addresses within it.
                If .CC <> String.Empty Then
                    msg.CC.Add(.CC)
                    strLogMSG = strLogMSG & " CC:" & .CC
                End If

                'Include image of created/modified visitor
                If Not _visitOccasion.ImageSnapshot Is Nothing Then

                    ' Any setting other than Attachment or IncludeInBody leaves the picture out.
                    ' Both add-methods report failure only through their return value, which is
                    ' ignored here, so a failed image does not stop the mail.
                    Dim strInclude As MailSettings.IncludeImageType = .IncludeImage
                    Select Case strInclude
                        Case MailSettings.IncludeImageType.Attachment

                            msg.AddImageAttachment(_visitOccasion.ImageSnapshot, _visitOccasion.Visitor.FullName)

                        Case MailSettings.IncludeImageType.IncludeInBody

                            msg.AddEmbeddedHtmlImageAttachment(_visitOccasion.ImageSnapshot, _visitOccasion.Visitor.FullName)

                    End Select
                End If
                Dim errormsg As String = String.Empty
                ' enableSSL comes from UseSSL. errormsg receives any send failure, because Send
                ' does not throw for it.
                msg.Send(.SmtpMailServer, .Port, .UseAuthentication, .ModernAuthentication, .Tenantid, .Clientid, .ClientSecret, .Scope, errormsg, .UseSSL)

                Alnovik.BusinessServices.LogEvent.AddEventLog(Me, "SendMail: Sent mail correct to: " & strLogMSG, "SolveZo", EventLogEntryType.Information, Convert.ToInt32(_visitOccasion.Host.ID.Number))

                ' A non-empty errormsg is logged as an error against the host's ID.
                If errormsg <> String.Empty Then
                    Alnovik.BusinessServices.LogEvent.AddEventLog(Me, "SendMail:errorMSG:" & errormsg, "SolveZo", EventLogEntryType.[Error], Convert.ToInt32(_visitOccasion.Host.ID.Number))
                End If

            Catch exc As Exception
                ' Exceptions thrown outside Send's own handling end up here, e.g. an invalid
                ' address in the MailMessage constructor. The thread then finishes with only this
                ' log entry.
                Alnovik.BusinessServices.LogEvent.AddEventLog(Me, "SendMail:" & exc.Message, "SolveZo", EventLogEntryType.[Error], Convert.ToInt32(_visitOccasion.Host.ID.Number))
            End Try
        End With
    End Sub


End Class

''' <summary>
''' Passes the logout and valid-to times in both text and DateTime form, together with the check-out
''' source, the occasion string and the staff message, to the provider's bulk check-out in a single
''' call.
''' </summary>
Public Class BsOccasionCheckOut
    Inherits Alnovik.BusinessServices.BusinessService

    Private _logoutTime As String = String.Empty
    Private _validToTime As String = String.Empty
    Private _logoutTimeValue As DateTime = DateTime.Now
    Private _validToTimeValue As DateTime = DateTime.Now
    Private _checkOutSource As VisitOccasion.SourceInfo
    Private _ocString As String = String.Empty
    Private _staffMessage As String = String.Empty


    Public Sub New(logoutTime As String, logoutTimeValue As DateTime, validToTime As String, validToTimeValue As DateTime, CheckOutSource As VisitOccasion.SourceInfo, OcString As String, staffMessage As String)
        _logoutTime = logoutTime
        _validToTime = validToTime
        _logoutTimeValue = logoutTimeValue
        _validToTimeValue = validToTimeValue
        _checkOutSource = CheckOutSource
        _ocString = OcString
        _staffMessage = staffMessage

    End Sub

    Protected Overrides Sub ExecuteTask(session As Alnovik.BusinessServices.ServiceSession)
        ServiceManager.CurrentProvider.VisitOccasion.CheckOutBulk(session, _logoutTime, _logoutTimeValue, _validToTime, _validToTimeValue, _checkOutSource, _ocString, _staffMessage)
    End Sub

End Class

''' <summary>
''' Result stays Nothing until ExecuteTask has run, and afterwards holds whatever the provider
''' returns for this visitor.
''' </summary>
Public Class BsOccasionGetLastByVisitorID
    Inherits Alnovik.BusinessServices.BusinessService

    Public Result As VisitOccasion = Nothing
    Private _visitorID As Long = Nothing
    Private _udfSets As UserDefinedFieldSettings = Nothing

    Public Sub New(visitorID As Long, udfSets As UserDefinedFieldSettings)
        _visitorID = visitorID
        _udfSets = udfSets
    End Sub

    Protected Overrides Sub ExecuteTask(session As Alnovik.BusinessServices.ServiceSession)
        Result = ServiceManager.CurrentProvider.VisitOccasion.GetLastByVisitorID(session, _visitorID, _udfSets)
    End Sub
End Class

''' <summary>
''' Result stays False until ExecuteTask has run, and then holds the provider's answer for the given
''' pin code.
''' </summary>
Public Class BsVisitorPinCodeNumberIsExist
    Inherits Alnovik.BusinessServices.BusinessService

    Public Result As Boolean

    Private _visitorPinCode As Integer

    Public Sub New(visitorPinCode As Integer)
        _visitorPinCode = visitorPinCode
    End Sub

    Protected Overrides Sub ExecuteTask(session As Alnovik.BusinessServices.ServiceSession)
        Result = ServiceManager.CurrentProvider.VisitOccasion.IsVisitorPinCodeNumberIsExist(session, _visitorPinCode)
    End Sub
End Class

''' <summary>
''' Result stays Nothing until ExecuteTask has run, and afterwards holds whatever the provider
''' returns for this host.
''' </summary>
Public Class BsOccasionGetLastByHostID
    Inherits Alnovik.BusinessServices.BusinessService

    Public Result As VisitOccasion = Nothing
    Private _hostID As Long = Nothing
    Private _udfSets As UserDefinedFieldSettings = Nothing

    Public Sub New(hostID As Long, udfSets As UserDefinedFieldSettings)
        _hostID = hostID
        _udfSets = udfSets
    End Sub

    Protected Overrides Sub ExecuteTask(session As Alnovik.BusinessServices.ServiceSession)
        Result = ServiceManager.CurrentProvider.VisitOccasion.GetLastByHostID(session, _hostID, _udfSets)
    End Sub
End Class

''' <summary>
''' Hands the given occasion to the provider's SetMailSent when the service executes.
''' </summary>
Public Class BsOccasionMailSent
    Inherits Alnovik.BusinessServices.BusinessService

    Private _vo As SolveZo.BusinessObjects.VisitOccasion
    Public Sub New(vo As VisitOccasion)
        _vo = vo
    End Sub

    Protected Overrides Sub ExecuteTask(session As Alnovik.BusinessServices.ServiceSession)
        ServiceManager.CurrentProvider.VisitOccasion.SetMailSent(session, _vo)
    End Sub

End Class

''' <summary>
''' Hands the given occasion to the provider's SetDelayMailSent when the service executes.
''' </summary>
Public Class BsOccasionDelayMailSent
    Inherits Alnovik.BusinessServices.BusinessService

    Private _vo As SolveZo.BusinessObjects.VisitOccasion
    Public Sub New(vo As VisitOccasion)
        _vo = vo
    End Sub

    Protected Overrides Sub ExecuteTask(session As Alnovik.BusinessServices.ServiceSession)
        ServiceManager.CurrentProvider.VisitOccasion.SetDelayMailSent(session, _vo)
    End Sub

End Class
Public Class BsOccasionMakeAnonymous

    Inherits Alnovik.BusinessServices.BusinessService

    Private _anonymousDays As Integer


    ''' <summary>
    ''' Returns the day count given to the constructor, the same value ExecuteTask passes to
    ''' MakeAnonymous.
    ''' </summary>
    Public ReadOnly Property VisitorsContainString() As Integer
        Get
            Return _anonymousDays
        End Get
    End Property

    Public Sub New(AnonymousDays As Integer)
        _anonymousDays = AnonymousDays
    End Sub

    Protected Overrides Sub ExecuteTask(session As Alnovik.BusinessServices.ServiceSession)
        ServiceManager.CurrentProvider.VisitOccasion.MakeAnonymous(session, _anonymousDays)
    End Sub
End Class


Public Class BsOccasionMakeAnonymousLoggedOutVisit
    Inherits Alnovik.BusinessServices.BusinessService

    Private _visitoccasionids As String

    ''' <summary>
    ''' Returns the ids string given to the constructor, which ExecuteTask passes unchanged to
    ''' MakeAnonymousbyloggedoutvisit.
    ''' </summary>
    Public ReadOnly Property VisitorsContainString() As String
        Get
            Return _visitoccasionids
        End Get
    End Property

    Public Sub New(visitoccasionids As String)

        _visitoccasionids = visitoccasionids
    End Sub

    Protected Overrides Sub ExecuteTask(session As Alnovik.BusinessServices.ServiceSession)
        ServiceManager.CurrentProvider.VisitOccasion.MakeAnonymousbyloggedoutvisit(session, _visitoccasionids)
    End Sub
End Class
