Imports SolveZo.BusinessObjects

''' <summary>
''' The mail half of the messaging settings of a location: SMTP server, sender, texts.
''' </summary>
Public Class MailMessagingControl
    Inherits FieldGrid

    ''' <summary>
    ''' A tab holding the mail settings of one location (the template picker lists them).
    ''' </summary>
    Public Class MailLocationTab
        Inherits TabPage

        Public ReadOnly MailControl As New MailMessagingControl With {.Dock = DockStyle.Fill}

        Public Sub New(ByVal mailSettings As MailSettings, ByVal messagingType As MailSMSControl.MessagingTypes)
            MailControl.Init(mailSettings, messagingType, String.Empty, False, False)
            Controls.Add(MailControl)
        End Sub
    End Class

    Private _messagingType As MailSMSControl.MessagingTypes

    Public Sub Init(ByVal mailSettings As MailSettings, ByVal messagingType As MailSMSControl.MessagingTypes, ByVal domainname As String, ByVal activatepinsecurity As Boolean, ByVal activatecourieronly As Boolean)
        _messagingType = messagingType
        Bind(mailSettings)
    End Sub

    Public Function GetMailSettings() As MailSettings
        Apply()
        Return DirectCast(Target, MailSettings)
    End Function

    ''' <summary>
    ''' Shows other mail settings (from a template) in place of the current ones.
    ''' </summary>
    Public Sub SetMailSetting(ByVal mailSettings As MailSettings)
        Bind(mailSettings)
    End Sub

    ''' <summary>
    ''' The fields must be readable, and sending mail needs a server and a sender.
    ''' </summary>
    Public Function ValidateSettings() As Boolean
        If Not Apply() Then Return False
        Dim m As MailSettings = DirectCast(Target, MailSettings)
        Dim sends As Boolean = m.ActivateConfirmVisitorMail OrElse m.ActivateReminderVisitorMail OrElse m.ActivateConfirmHostMail OrElse
            m.ActivateReminderHostMail OrElse m.SendMailToHost
        Return Not sends OrElse (m.SmtpMailServer.Trim <> String.Empty AndAlso m.From.Trim <> String.Empty)
    End Function

End Class
