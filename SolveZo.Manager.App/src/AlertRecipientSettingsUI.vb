Imports SolveZo.BusinessObjects
Imports SolveZo.Common

''' <summary>
''' The messages to alert recipients: mail and SMS per location.
''' </summary>
Public Class AlertRecipientSettingsUI
    Inherits GlobalSettingsPageBase

    ''' <summary>
    ''' Page provider.
    ''' </summary>
    Public Shared Provider As New GenericSingletonPageProvider(Of AlertRecipientSettingsUI)

    Private ReadOnly hdrTop As New PageHeader With {.Dock = DockStyle.Top}
    Private ReadOnly grdSettings As New FieldGrid With {.Dock = DockStyle.Top, .Height = 120}
    Private _locationBasedMessagingControl As LocationBasedMessagingControl

    Public Sub New()
        MyBase.New()
        Controls.Add(grdSettings)
        Controls.Add(hdrTop)
        hdrTop.InfoImage = My.Resources.alert_warning_edit
    End Sub

    Protected Overrides Sub LocalizePage(ByVal strings As ManagerStringTable)
        hdrTop.InfoHeaderText = strings.SettingsPanelUI_lnkAlertRecipientSettings
    End Sub

    Protected Overrides Sub ShowSettings()
        grdSettings.Bind(GlobalSettings.AlertRecipientSettings)
        If _locationBasedMessagingControl IsNot Nothing Then Controls.Remove(_locationBasedMessagingControl)
        _locationBasedMessagingControl = New LocationBasedMessagingControl With {.Dock = DockStyle.Fill}
        Controls.Add(_locationBasedMessagingControl)
        _locationBasedMessagingControl.BringToFront()
        _locationBasedMessagingControl.Init(GlobalSettings.AlertRecipientMessagingSettings, MailSMSControl.MessagingTypes.AlertRecipientMessaging)
    End Sub

    Protected Overrides Function ValidateSettings() As Boolean
        Return grdSettings.Apply() AndAlso _locationBasedMessagingControl.ValidateSettings()
    End Function

    Protected Overrides Sub UpdateSettings()
        GlobalSettings.AlertRecipientMessagingSettings.Clear()
        GlobalSettings.AlertRecipientMessagingSettings.AddRange(_locationBasedMessagingControl.GetMessagingSettings())
    End Sub

End Class
