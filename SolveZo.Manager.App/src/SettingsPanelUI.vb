Imports SolveZo.BusinessObjects
Imports SolveZo.Common
Imports Alnovik.ApplicationFramework

''' <summary>
''' The administration panel: one tile per settings page the user may open. Global settings come
''' as GeneralItemTemplate tiles, the settings of this PC as LocalItemTemplate tiles.
''' </summary>
Public Class SettingsPanelUI
    Inherits PageBase

    ''' <summary>
    ''' Page provider.
    ''' </summary>
    Public Shared Provider As New GenericSingletonPageProvider(Of SettingsPanelUI)

    Private ReadOnly hdrTop As New PageHeader With {.Dock = DockStyle.Top}
    Private ReadOnly pnlTiles As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .AutoScroll = True, .Padding = New Padding(10)}

    Public Sub New()
        MyBase.New()
        Controls.Add(pnlTiles)
        Controls.Add(hdrTop)
        hdrTop.InfoImage = My.Resources.w8_admin
    End Sub

    Protected Overrides Sub LocalizePage(ByVal strings As ManagerStringTable)
        hdrTop.InfoHeaderText = strings.StartPageUI_lnkAdministration
        hdrTop.InfoText = strings.StartPageUI_lblAdministration
        CreateTiles(strings)
    End Sub

    Public Overrides Sub Activated()
        MyBase.Activated()
        CreateTiles(ManagerApplication.Singleton.Resources.Strings)
    End Sub

    ''' <summary>
    ''' Makes the tiles of the pages the user's admin rights allow.
    ''' </summary>
    Private Sub CreateTiles(ByVal s As ManagerStringTable)
        Dim app As ManagerApplication = ManagerApplication.Singleton
        Dim cmds As SolveZoCommandManager = app.Commands
        pnlTiles.Controls.Clear()
        AddTile(False, RoleCommand.AdminCommand.LocalSettings, s.SettingsPanelUI_lnkLocalSettings, My.Resources.w8_local_setting_sm, cmds.ViewLocalSettings)
        AddTile(True, RoleCommand.AdminCommand.GeneralSetting, s.SettingsPanelUI_lnkViewGeneralSettings, My.Resources.w8_gen_setting_sm, cmds.ViewGeneralGlobalSettings)
        AddTile(True, RoleCommand.AdminCommand.DatabaseProviderSettings, s.SettingsPanelUI_lnkServiceProvider, My.Resources.w8_storage_sm, cmds.ViewAdvancedGlobalSettings)
        AddTile(True, RoleCommand.AdminCommand.PrintVisitorBadge, s.SettingsPanelUI_lnkViewBadgePrintSettings, My.Resources.w8_print_visitor_sm, cmds.ViewBadgePrintSettings)
        AddTile(True, RoleCommand.AdminCommand.HostMessaging, s.SettingsPanelUI_lblHostMessaging, My.Resources.w8_host_message_sm, cmds.ViewHostMessagingSettings)
        AddTile(True, RoleCommand.AdminCommand.VisitorMessaging, s.SettingsPanelUI_lnkVisitorMessaging, My.Resources.w8_visitor_message_sm, cmds.ViewVisitorMessagingSettings)
        AddTile(True, RoleCommand.AdminCommand.ViewHosts, s.SettingsPanelUI_lnkHostList, My.Resources.w8_host_abl_sm, cmds.ViewHostList)
        AddTile(True, RoleCommand.AdminCommand.ViewVisitors, s.SettingsPanelUI_lnkVisitorList, My.Resources.w8_visitor_abl_sm, cmds.ViewVisitorList)
        AddTile(True, RoleCommand.AdminCommand.UserRoleAndScope, s.SettingsPanelUI_lnkUsersAndRoles, My.Resources.w8_user_role_edit, cmds.ViewUsersAndRolesSettings)
        AddTile(True, RoleCommand.AdminCommand.UserdefinedFields, s.SettingsPanelUI_lnkUserDefFields, My.Resources.w8_uderdfn_field_sm, cmds.ViewUserDefinedFieldSettings)
        AddTile(True, RoleCommand.AdminCommand.KioskScreenSettings, s.SettingsPanelUI_lnkVisitorScreen, My.Resources.w8_visitor_screen_sm, cmds.ViewVistorScreenSettings)
        AddTile(True, RoleCommand.AdminCommand.KioskScreenLanguageSetting, s.SettingsPanelUI_lnkLanguage, My.Resources.w8_lang_sm, cmds.ViewVistorScreenLanguageSettings)
        AddTile(True, RoleCommand.AdminCommand.KioskSurveys, s.SettingsPanelUI_lnkSurveyList, My.Resources.w8_survey_sm, cmds.ViewSurveyList)
        AddTile(True, RoleCommand.AdminCommand.EmergencyListSettings, s.SettingsPanelUI_lnkEmergencyListSettings, My.Resources.w8_emergncy_list_sm, cmds.ViewEmergencyListSettings)
        AddTile(True, RoleCommand.AdminCommand.PrebookConfirmationSettings, s.SettingsPanelUI_lnkPrebookConfirmationSettings, My.Resources.mobile_prebook, cmds.ViewPrebookConfirmationSettings)
        AddTile(True, RoleCommand.AdminCommand.AlertRecipientMessagingSettings, s.SettingsPanelUI_lnkAlertRecipientSettings, My.Resources.alert_warning_edit, cmds.ViewAlertRecipientSettings)
        AddTile(True, RoleCommand.AdminCommand.CloudSettings, s.SettingsPanelUI_lnkCloudSettings, My.Resources.cloud_settings_edit, cmds.ViewCloudSettings)
        AddTile(True, RoleCommand.AdminCommand.GDPRSettings, s.GDPRSettingsUI_InfoHeaderText, My.Resources.GDPRSettings_edit, cmds.ViewGDPRSettings)
    End Sub

    Private Sub AddTile(ByVal isGlobal As Boolean, ByVal adminCommand As String, ByVal text As String, ByVal image As Image, ByVal command As AppCommand)
        Dim app As ManagerApplication = ManagerApplication.Singleton
        If Not (app.SelectedUser.IsSuperUser OrElse app.AllowedAdminCommandList.IsCommandAllowed(adminCommand)) Then Return
        Dim tile As Control
        If isGlobal Then
            tile = New GeneralItemTemplate With {.TemplateHeaderText = text, .TemplateHeaderTextInfo = String.Empty, .TemplateImage = image}
        Else
            tile = New LocalItemTemplate With {.TemplateHeaderText = text, .TemplateHeaderTextInfo = String.Empty, .TemplateImage = image}
        End If
        tile.Tag = command
        AddHandler tile.Click, AddressOf Tile_Click
        pnlTiles.Controls.Add(tile)
    End Sub

    Private Sub Tile_Click(ByVal sender As Object, ByVal e As EventArgs)
        DirectCast(DirectCast(sender, Control).Tag, AppCommand).Execute(Me)
    End Sub

End Class
