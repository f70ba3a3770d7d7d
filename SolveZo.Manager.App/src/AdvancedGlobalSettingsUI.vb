Imports Alnovik.BusinessServices
Imports SolveZo.Common

''' <summary>
''' Shows which database provider this PC uses (the provider settings file).
''' </summary>
Public Class AdvancedGlobalSettingsUI
    Inherits SettingsPageBase

    ''' <summary>
    ''' Page provider.
    ''' </summary>
    Public Shared Provider As New GenericSingletonPageProvider(Of AdvancedGlobalSettingsUI)

    Private ReadOnly hdrTop As New PageHeader With {.Dock = DockStyle.Top}
    Private ReadOnly lblProvider As New Label With {.Dock = DockStyle.Fill, .Padding = New Padding(10)}

    Public Sub New()
        MyBase.New()
        Controls.Add(lblProvider)
        Controls.Add(hdrTop)
        lblProvider.BringToFront()
        hdrTop.InfoImage = My.Resources.w8_storage_sm
    End Sub

    Protected Overrides Sub LocalizePage(ByVal strings As ManagerStringTable)
        hdrTop.InfoHeaderText = strings.SettingsPanelUI_lnkServiceProvider
    End Sub

    Protected Overrides Sub ShowSettings()
        Try
            Dim info As ProviderInfo = ProviderInfo.Load(ManagerApplication.Singleton.ApplicationShortName)
            lblProvider.Text = info.ProviderAssembly & Environment.NewLine & info.ProviderClass
        Catch ex As ProviderInfo.NoProviderSettingsAvailableException
            lblProvider.Text = String.Empty
        End Try
    End Sub

End Class
