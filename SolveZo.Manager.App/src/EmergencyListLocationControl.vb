Imports SolveZo.BusinessObjects

''' <summary>
''' The emergency-list settings of one location: print copies, mail and SMS.
''' </summary>
Public Class EmergencyListLocationControl
    Inherits FieldGrid

    ''' <summary>
    ''' A tab holding the emergency-list settings of one location.
    ''' </summary>
    Public Class EmergencyListLocationTab
        Inherits TabPage

        Public ReadOnly ListControl As New EmergencyListLocationControl With {.Dock = DockStyle.Fill}
        Public ReadOnly MailControl As New MailMessagingControl With {.Dock = DockStyle.Bottom, .Height = 200}

        Public Sub New(ByVal settings As EmergencyListLocationSettings)
            ListControl.Bind(settings)
            MailControl.Init(settings.EmergencyMail, MailSMSControl.MessagingTypes.AlertRecipientMessaging, String.Empty, False, False)
            Controls.Add(ListControl)
            Controls.Add(MailControl)
        End Sub

        Public Function GetSettings() As EmergencyListLocationSettings
            Dim settings As EmergencyListLocationSettings = DirectCast(ListControl.Target, EmergencyListLocationSettings)
            settings.EmergencyMail = MailControl.GetMailSettings()
            Return settings
        End Function

        Public Function ValidateSettings() As Boolean
            Return ListControl.Apply() AndAlso MailControl.ValidateSettings()
        End Function
    End Class

End Class
