' Wraps an e-mail settings control and an SMS settings control, each on its own tab, and sets both
' up from one MessagingSetting. Both controls share the same messaging type, domain and flags. The
' nested TabPage subclass builds one such control and keeps the settings object it was given. It
' later writes both children's current values back into that object and returns it. Validation
' checks mail first, then SMS, and switches to the tab that fails.
Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices
Imports SolveZo.Common

Public Class MailSMSControl

    Enum MessagingTypes
        VisiorMassaging = 0
        HostMessaging = 1
        AlertRecipientMessaging = 2
    End Enum

    ''' <summary>
    ''' Each child gets only its own part of the settings (MailSettings or SMSMailSettings), while
    ''' the type, domain and both flags are passed unchanged to both.
    ''' </summary>
    Public Sub Init(ByVal messagingSettings As SolveZo.BusinessObjects.MessagingSetting, ByVal messagingType As MailSMSControl.MessagingTypes, ByVal domainname As String, ByVal activatepinsecurity As Boolean, ByVal activatecourieronly As Boolean)
        MailMessagingControl1.Init(messagingSettings.MailSettings, messagingType, domainname, activatepinsecurity, activatecourieronly)
        SmsMessagingControl1.Init(messagingSettings.SMSMailSettings, messagingType, domainname, activatepinsecurity, activatecourieronly)


        LocalizePage()
    End Sub

    ''' <summary>
    ''' Only the e-mail tab caption is localized here; the SMS tab keeps whatever text it already
    ''' had.
    ''' </summary>
    Private Sub LocalizePage()
        Dim str As ManagerStringTable = ManagerApplication.Singleton.Resources.Strings

        Me.tabEmail.Text = str.HostMessagingSettingsUI_tabEMail

        str = Nothing
    End Sub
    Public Class MailSMSLocationTab
        Inherits TabPage

        Public MailSMSLocationControl As MailSMSControl
        Private _messagingSettings As MessagingSetting
        

        ''' <summary>
        ''' The settings are stored so GetMessagingSetting can return them with the mail and SMS
        ''' parts replaced by the children's current values.
        ''' </summary>
        Public Sub New(ByVal messagingSettings As MessagingSetting, ByVal messagingType As MailSMSControl.MessagingTypes, ByVal domainname As String, ByVal activatepinsecurity As Boolean, ByVal activatecourieronly As Boolean)
            _messagingSettings = messagingSettings

            MailSMSLocationControl = New MailSMSControl
            MailSMSLocationControl.Init(messagingSettings, messagingType, domainname, activatepinsecurity, activatecourieronly)

            Me.Controls.Add(MailSMSLocationControl)
        End Sub

        Public Function GetMessagingSetting() As MessagingSetting


            _messagingSettings.MailSettings = MailSMSLocationControl.MailMessagingControl1.GetMailSettings()

            _messagingSettings.SMSMailSettings = MailSMSLocationControl.SmsMessagingControl1.GetSMSSettings()

            Return _messagingSettings

        End Function

        ''' <summary>
        ''' Only the child on the selected tab is updated: index 0 sets the mail settings and index
        ''' 1 sets the SMS settings, while any other index changes nothing.
        ''' </summary>
        Public Sub SetMessagingSetting(ByVal messagingSetting As MessagingSetting)
            If MailSMSLocationControl.TabControl1.SelectedIndex = 0 Then
                MailSMSLocationControl.MailMessagingControl1.SetMailSetting(messagingSetting.MailSettings)
            End If
            If MailSMSLocationControl.TabControl1.SelectedIndex = 1 Then
                MailSMSLocationControl.SmsMessagingControl1.SetSMSSetting(messagingSetting.SMSMailSettings)
            End If
        End Sub

        ''' <summary>
        ''' Mail is checked before SMS, so if both are invalid the e-mail tab is selected and
        ''' focused and SMS is never validated; the result is True only when both pass.
        ''' </summary>
        Public Function ValidateSettings() As Boolean
            Dim rslt As Boolean = True

            rslt = Me.MailSMSLocationControl.MailMessagingControl1.ValidateSettings()
            If Not rslt Then
                MailSMSLocationControl.TabControl1.SelectedTab = MailSMSLocationControl.tabEmail
                MailSMSLocationControl.MailMessagingControl1.Select()
                Return False
            End If

            rslt = Me.MailSMSLocationControl.SmsMessagingControl1.ValidateSettings()
            If Not rslt Then
                MailSMSLocationControl.TabControl1.SelectedTab = MailSMSLocationControl.tabSMS
                MailSMSLocationControl.SmsMessagingControl1.Select()
                Return False
            End If

            Return True
        End Function

    End Class
End Class
