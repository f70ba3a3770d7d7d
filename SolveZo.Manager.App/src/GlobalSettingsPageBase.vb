Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices

''' <summary>
''' A settings page that edits the global settings: it loads them from the application and saves
''' them to the database when the page is saved.
''' </summary>
Public Class GlobalSettingsPageBase
    Inherits SettingsPageBase

    Private _globalSettings As SolveZoGlobalSettings

    ''' <summary>
    ''' The global settings the page edits.
    ''' </summary>
    Protected Property GlobalSettings() As SolveZoGlobalSettings
        Get
            Return _globalSettings
        End Get
        Set(ByVal value As SolveZoGlobalSettings)
            _globalSettings = value
        End Set
    End Property

    Protected Overrides Sub LoadSettings()
        ManagerApplication.Singleton.ReloadGlobalSettingsIfNeeded()
        _globalSettings = ManagerApplication.Singleton.GlobalSettings
    End Sub

    Protected Overrides Sub SaveSettings()
        Dim service As New BsGlobalSettingsSave(_globalSettings)
        service.Execute()
        ManagerApplication.Singleton.SetNewGlobalSettings(_globalSettings)
    End Sub

End Class
