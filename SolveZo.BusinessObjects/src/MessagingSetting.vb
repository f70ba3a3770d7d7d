''' <summary>
''' Groups the messaging configuration for one location, identified by LocationID. It holds an email
''' settings object and an SMS settings object, each created new with every instance. MailSettings
''' holds the SMTP server details, authentication options, sender and recipient addresses and an
''' optional logo. For each kind of notification it pairs an on/off flag with the body text of that
''' message. Members are public fields with defaults, so an instance can be created empty and filled
''' in field by field.
''' </summary>
Public Class MessagingSetting
    Public LocationID As Long = 0
    Public MailSettings As New MailSettings
    Public SMSMailSettings As New SMSMailSettings

    ''' <summary>
    ''' Named list type for holding several per-location settings; it adds nothing to Generic.List
    ''' itself.
    ''' </summary>
    Public Class List
        Inherits Generic.List(Of MessagingSetting)
    End Class
End Class

Public Class MailSettings
    ''' <summary>
    ''' Chooses whether the logo is left out, sent as an attachment or placed in the message body;
    ''' the default is NoImage.
    ''' </summary>
    Public Enum IncludeImageType
        NoImage
        Attachment
        IncludeInBody
    End Enum
    ''' <summary>
    ''' XmlIgnore makes XmlSerializer skip this image. It is neither written nor read with the other
    ''' settings and stays Nothing after deserialization unless assigned separately.
    ''' </summary>
    <Xml.Serialization.XmlIgnore()> Public Logoimageformail As Drawing.Image
    Public SendMailToHost As Boolean = False
    Public SmtpMailServer As String = String.Empty
    Public MessageBody As String = String.Empty
    Public MailBodyConfirmMailToVisitor As String = String.Empty
    Public MailBodyRem As String = String.Empty
    Public MailBodyConfirmHost As String = String.Empty
    Public MailBodyReminderHost As String = String.Empty
    Public MailBodyVisitorSignoutMailToVisitor As String = String.Empty
    Public MailBodyVisitorSignoutMailToHost As String = String.Empty
    Public MessageSubject As String = String.Empty
    Public From As String = String.Empty
    Public ToEmailAddress As String = String.Empty
    Public CC As String = String.Empty
    ''' <summary>
    ''' 25 is the standard SMTP port number.
    ''' </summary>
    Public Port As Integer = 25
    Public UseAuthentication As Boolean = False
    Public UseAnonymous As Boolean = False
    Public UseSSL As Boolean = False
    Public ActivateConfirmVisitorMail As Boolean = False
    Public ActivateReminderVisitorMail As Boolean = False
    Public ActivateConfirmHostMail As Boolean = False
    Public ActivateReminderHostMail As Boolean = False
    Public ActivateVisitorSignoutMailToVisitor As Boolean = False
    Public ActivateVisitorSignoutMailToHost As Boolean = False
    Public AuthenticationUserName As String = String.Empty
    Public AuthenticationPassword As String = String.Empty
    Public IncludeImage As IncludeImageType = IncludeImageType.NoImage

    Public ActivatePreRegisterHostMail As Boolean = False
    Public ActivatePreRegisterVisitorMail As Boolean = False
    Public ActivatePreRegisterCancelVisitorMail As Boolean = False

    Public MailBodyPreRegisterHost As String = String.Empty
    Public MailBodyPreRegisterVisitor As String = String.Empty
    Public MailBodyPreRegisterCancelVisitor As String = String.Empty

    Public ActivateCourierSigninHostMail As Boolean = False
    Public MailBodyCourierSigninHost As String = String.Empty

    Public ModernAuthentication As Boolean = False
    Public Tenantid As String = String.Empty
    Public Clientid As String = String.Empty
    Public ClientSecret As String = String.Empty
    Public Scope As String = String.Empty


End Class
