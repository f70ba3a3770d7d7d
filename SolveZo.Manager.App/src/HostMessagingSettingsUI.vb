Imports Alnovik.ApplicationFramework
Imports Alnovik.BusinessServices
Imports SolveZo.Common
Imports SolveZo.BusinessObjects

Partial Public Class HostMessagingSettingsUI
    Inherits GlobalSettingsPageBase


#Region "Singleton"

    Public Shared Provider As New GenericSingletonPageProvider(Of HostMessagingSettingsUI)

    Public Sub New()
        InitializeComponent()
    End Sub

#End Region

#Region "Fields"

    ''' <summary>
    ''' Holds the control currently shown in pnlLocationTab; it stays Nothing until ShowSettings
    ''' runs, and each ShowSettings call disposes it and replaces it.
    ''' </summary>
    Private _locationBasedMessagingControl As LocationBasedMessagingControl = Nothing

#End Region

#Region "Overridden methods from the base class"

    ''' <summary>
    ''' Fills the header and button captions from the string table; only the save-and-close caption
    ''' goes through ApplyMacros, and the others are used as stored.
    ''' </summary>
    Protected Overrides Sub LocalizePage(ByVal strings As ManagerStringTable)
        With strings
            hdrTop.InfoHeaderText = .HostMessagingSettingsUI_hdrTopInfoHeaderText
            hdrTop.InfoText = .SettingsPanelUI_lblHostMessaging

            btnSave.Text = .VisitorScreenSettingsUI_btnSave
            btnSaveNClose.Text = .ApplyMacros(.EditADSettingUI_btnSaveNCloase)
            btnCancel.Text = .ButtonCancel

        End With
    End Sub

    Protected Overrides Function ValidateSettings() As Boolean

        ' ShowSettings must run first, because before that the control is Nothing.
        Return _locationBasedMessagingControl.ValidateSettings

    End Function

    Protected Overrides Sub ShowSettings()

        ' Each call builds a new control from the current settings and replaces the previous one.
        pnlLocationTab.Controls.Clear()
        ' Controls.Clear only takes the old control off the panel without disposing it, so it is
        ' disposed here to release its resources.
        If _locationBasedMessagingControl IsNot Nothing Then _locationBasedMessagingControl.Dispose()
        _locationBasedMessagingControl = New LocationBasedMessagingControl()
        _locationBasedMessagingControl.Dock = DockStyle.Fill
        pnlLocationTab.Controls.Add(_locationBasedMessagingControl)

        ' Loads the stored host messaging list into the new control, using the HostMessaging type,
        ' so editing starts from the current global values.
        _locationBasedMessagingControl.Init(GlobalSettings.HostMessagingSettings, MailSMSControl.MessagingTypes.HostMessaging)

    End Sub

    Protected Overrides Sub UpdateSettings()

        ' The contents are replaced in place, so GlobalSettings keeps the same list object.
        GlobalSettings.HostMessagingSettings.Clear()
        ' Like ValidateSettings, this needs ShowSettings to have created the control first.
        GlobalSettings.HostMessagingSettings.AddRange(Me._locationBasedMessagingControl.GetMessagingSettings())

    End Sub

#End Region


End Class
