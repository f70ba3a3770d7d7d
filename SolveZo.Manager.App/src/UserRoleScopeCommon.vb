' Maps a role command identifier to a RoleCommand carrying that identifier plus the localized
' caption and icon a user interface can show for it. GetCommand is the single entry point: it
' reads the caption from the application's shared string table, reached through
' ManagerApplication.Singleton, and the picture from My.Resources, then returns a fresh object per
' call. Identifiers from three constant groups on RoleCommand (user, mobile and admin commands)
' are all matched in one Select Case. The string table must already be available on the singleton
' before the first call.
Imports SolveZo.BusinessObjects
Imports SolveZo.Common

''' <summary>
''' Holds no fields; its one shared method is called without creating an instance.
''' </summary>
Public Class UserRoleScopeCommon

#Region " Methods "

    ''' <summary>
    ''' Returns a new RoleCommand even when cmdID matches no Case. In that case this method sets
    ''' only CommandID, and DisplayText and DisplayIcon keep whatever values the RoleCommand
    ''' constructor gives them. No exception is raised here for an unknown identifier.
    ''' </summary>
    Public Shared Function GetCommand(ByVal cmdID As String) As RoleCommand
        ' A new object per call, so changing the caption of one result does not affect another.
        Dim retCmd As New RoleCommand

        ' Set before the match so the identifier is kept on the result whether or not a Case
        ' matches, including for unknown identifiers.
        retCmd.CommandID = cmdID
        ' Read once into a local so every branch below takes its caption from the same table.
        ' ManagerApplication.Singleton and its Resources must be non-null here, or the call fails
        ' before any matching happens.
        Dim string_table As ManagerStringTable = ManagerApplication.Singleton.Resources.Strings
        ' Cases are tried top to bottom and the first match wins. If two constants from different
        ' groups held the same value, only the earlier Case would take effect; names repeated
        ' across groups, such as ViewVisitors and AccessGroupVisitor, are where to check this.
        ' String comparison follows the project's Option Compare setting.
        Select Case cmdID
            ' The six list-view commands in this run all share the pie_chart_32 icon and differ
            ' only in caption.
            Case RoleCommand.UserRoleCommand.ViewSignInVisits
                retCmd.DisplayText = string_table.UserCommand_ViewSignInVisits
                retCmd.DisplayIcon = My.Resources.pie_chart_32
            Case RoleCommand.UserRoleCommand.ViewTodayVisits
                retCmd.DisplayText = string_table.UserCommand_ViewTodayVisits
                retCmd.DisplayIcon = My.Resources.pie_chart_32
            Case RoleCommand.UserRoleCommand.ViewPrebookedVisits
                retCmd.DisplayText = string_table.UserCommand_ViewPrebookedVisits
                retCmd.DisplayIcon = My.Resources.pie_chart_32
            Case RoleCommand.UserRoleCommand.ViewTemperoryOutVisits
                retCmd.DisplayText = string_table.UserCommand_ViewTemperoryOutVisits
                retCmd.DisplayIcon = My.Resources.pie_chart_32
            Case RoleCommand.UserRoleCommand.ViewNotSignOutOldVisits
                retCmd.DisplayText = string_table.UserCommand_ViewNotSignOutOldVisits
                retCmd.DisplayIcon = My.Resources.pie_chart_32
            Case RoleCommand.UserRoleCommand.ViewSignInStaffVisits
                retCmd.DisplayText = string_table.UserCommand_ViewSignInStaffVisits
                retCmd.DisplayIcon = My.Resources.pie_chart_32
            ' SignIn, SignInUDF, SignInPrintOutOption, CreatehostFromSignIn and EditVisitInfo
            ' share w8_role_signin, while DoNotSendNotificationToHost, placed between them, uses
            ' pie_chart_32.
            Case RoleCommand.UserRoleCommand.SignIn
                retCmd.DisplayText = string_table.UserCommand_SignIn
                retCmd.DisplayIcon = My.Resources.w8_role_signin
            Case RoleCommand.UserRoleCommand.DoNotSendNotificationToHost
                retCmd.DisplayText = string_table.UserCommand_DoNotSendNotificationToHost
                retCmd.DisplayIcon = My.Resources.pie_chart_32
            Case RoleCommand.UserRoleCommand.SignInUDF
                retCmd.DisplayText = string_table.UserCommand_SignInUDF
                retCmd.DisplayIcon = My.Resources.w8_role_signin
            Case RoleCommand.UserRoleCommand.SignInPrintOutOption
                retCmd.DisplayText = string_table.UserCommand_SignInPrintOutOption
                retCmd.DisplayIcon = My.Resources.w8_role_signin
            Case RoleCommand.UserRoleCommand.CreatehostFromSignIn
                retCmd.DisplayText = string_table.UserCommand_CreateHostFromSignIn
                retCmd.DisplayIcon = My.Resources.w8_role_signin
            ' The prebooking commands share w8_role_prebook, and so do PrebookConfirmationCommand,
            ' MakeNotValidatedPrebookingsVisible, QuickAddGroup and AccessGroupVisitor further
            ' down.
            Case RoleCommand.UserRoleCommand.PrebookVisit
                retCmd.DisplayText = string_table.UserCommand_PrebookVisit
                retCmd.DisplayIcon = My.Resources.w8_role_prebook
            Case RoleCommand.UserRoleCommand.PrebookVisitUDF
                retCmd.DisplayText = string_table.UserCommand_PrebookVisitUDF
                retCmd.DisplayIcon = My.Resources.w8_role_prebook
            Case RoleCommand.UserRoleCommand.PrebookVisitValidTo
                retCmd.DisplayText = string_table.UserCommand_PrebookVisitValidTo
                retCmd.DisplayIcon = My.Resources.w8_role_prebook
            Case RoleCommand.UserRoleCommand.ViewSignOut
                retCmd.DisplayText = string_table.UserCommand_ViewSignOut
                retCmd.DisplayIcon = My.Resources.w8_role_signout
            Case RoleCommand.UserRoleCommand.ViewSignOutExport
                retCmd.DisplayText = string_table.UserCommand_ViewSignOutExport
                retCmd.DisplayIcon = My.Resources.w8_role_signout
            Case RoleCommand.UserRoleCommand.ViewStatistic
                retCmd.DisplayText = string_table.UserCommand_ViewStatistic
                retCmd.DisplayIcon = My.Resources.w8_role_statistics
            Case RoleCommand.UserRoleCommand.ViewTimeReport
                retCmd.DisplayText = string_table.UserCommand_ViewTimeReport
                retCmd.DisplayIcon = My.Resources.w8_role_timereport
            Case RoleCommand.UserRoleCommand.ViewVisitors
                retCmd.DisplayText = string_table.UserCommand_ViewVisitors
                retCmd.DisplayIcon = My.Resources.w8_role_visitor
            Case RoleCommand.UserRoleCommand.EnableSearch
                retCmd.DisplayText = string_table.UserCommand_EnableSearch
                retCmd.DisplayIcon = My.Resources.w8_role_search
            Case RoleCommand.UserRoleCommand.EnablePrint
                retCmd.DisplayText = string_table.UserCommand_EnablePrint
                retCmd.DisplayIcon = My.Resources.w8_role_print
            Case RoleCommand.UserRoleCommand.ImportVisitors
                retCmd.DisplayText = string_table.UserCommand_ImportVisitor
                retCmd.DisplayIcon = My.Resources.w8_import
            Case RoleCommand.UserRoleCommand.PrebookConfirmationCommand
                retCmd.DisplayText = string_table.UserCommand_PrebookConfirmationCommand
                retCmd.DisplayIcon = My.Resources.w8_role_prebook
            ' The caption key drops the Visible suffix of the command name.
            Case RoleCommand.UserRoleCommand.MakeNotValidatedPrebookingsVisible
                retCmd.DisplayText = string_table.UserCommand_MakeNotValidatedPrebookings
                retCmd.DisplayIcon = My.Resources.w8_role_prebook
            Case RoleCommand.UserRoleCommand.EditVisitInfo
                retCmd.DisplayText = string_table.UserCommand_EditVisitInfo
                retCmd.DisplayIcon = My.Resources.w8_role_signin
            Case RoleCommand.UserRoleCommand.QuickAddGroup
                retCmd.DisplayText = string_table.UserCommand_QuickAddGroup
                retCmd.DisplayIcon = My.Resources.w8_role_prebook
            Case RoleCommand.UserRoleCommand.AccessGroupVisitor
                retCmd.DisplayText = string_table.UserCommand_AccessGroupVisitor
                retCmd.DisplayIcon = My.Resources.w8_role_prebook
            ' Mobile commands take MobileCommand_ captions and mobile_ icons. AccessGroupVisitor
            ' reuses mobile_prebook rather than having an icon of its own.
            Case RoleCommand.MobileCommand.EmergencyList
                retCmd.DisplayText = string_table.MobileCommand_EmergencyList
                retCmd.DisplayIcon = My.Resources.mobile_emergency
            Case RoleCommand.MobileCommand.PrebookVisitor
                retCmd.DisplayText = string_table.MobileCommand_PrebookVisitor
                retCmd.DisplayIcon = My.Resources.mobile_prebook
            Case RoleCommand.MobileCommand.SignoutVisitors
                retCmd.DisplayText = string_table.MobileCommand_SignoutVisitors
                retCmd.DisplayIcon = My.Resources.mobile_signout
            Case RoleCommand.MobileCommand.ParkingList
                retCmd.DisplayText = string_table.MobileCommand_ParkingList
                retCmd.DisplayIcon = My.Resources.mobile_parking
            Case RoleCommand.MobileCommand.AccessGroupVisitor
                retCmd.DisplayText = string_table.MobileCommand_AccessGroupVisitor
                retCmd.DisplayIcon = My.Resources.mobile_prebook
            ' Admin commands reuse the captions of the settings panel links, so changing a link's
            ' text in the string table also changes the command's caption. HostMessaging and
            ' GDPRSettings instead take header captions keyed under HostMessagingSettingsUI and
            ' GDPRSettingsUI.
            Case RoleCommand.AdminCommand.LocalSettings
                retCmd.DisplayText = string_table.SettingsPanelUI_lnkLocalSettings
                retCmd.DisplayIcon = My.Resources.w8_local_setting_sm
            Case RoleCommand.AdminCommand.DatabaseProviderSettings
                retCmd.DisplayText = string_table.SettingsPanelUI_lnkServiceProvider
                retCmd.DisplayIcon = My.Resources.w8_storage_sm
            Case RoleCommand.AdminCommand.GeneralSetting
                retCmd.DisplayText = string_table.SettingsPanelUI_lnkViewGeneralSettings
                retCmd.DisplayIcon = My.Resources.w8_gen_setting_sm
            Case RoleCommand.AdminCommand.PrintVisitorBadge
                retCmd.DisplayText = string_table.SettingsPanelUI_lnkViewBadgePrintSettings
                retCmd.DisplayIcon = My.Resources.w8_print_visitor_sm
            Case RoleCommand.AdminCommand.HostMessaging
                retCmd.DisplayText = string_table.HostMessagingSettingsUI_hdrTopInfoHeaderText
                retCmd.DisplayIcon = My.Resources.w8_host_message_sm
            Case RoleCommand.AdminCommand.ViewHosts
                retCmd.DisplayText = string_table.SettingsPanelUI_lnkHostList
                retCmd.DisplayIcon = My.Resources.w8_host_abl_sm
            Case RoleCommand.AdminCommand.ViewVisitors
                retCmd.DisplayText = string_table.SettingsPanelUI_lnkVisitorList
                retCmd.DisplayIcon = My.Resources.w8_visitor_abl_sm
            Case RoleCommand.AdminCommand.UserRoleAndScope
                retCmd.DisplayText = string_table.SettingsPanelUI_lnkUsersAndRoles
                retCmd.DisplayIcon = My.Resources.w8_user_role_edit
            Case RoleCommand.AdminCommand.UserdefinedFields
                retCmd.DisplayText = string_table.SettingsPanelUI_lnkUserDefFields
                retCmd.DisplayIcon = My.Resources.w8_uderdfn_field_sm
            Case RoleCommand.AdminCommand.KioskScreenSettings
                retCmd.DisplayText = string_table.SettingsPanelUI_lnkVisitorScreen
                retCmd.DisplayIcon = My.Resources.w8_visitor_screen_sm
            Case RoleCommand.AdminCommand.VisitorMessaging
                retCmd.DisplayText = string_table.SettingsPanelUI_lnkVisitorMessaging
                retCmd.DisplayIcon = My.Resources.w8_visitor_message_sm
            Case RoleCommand.AdminCommand.KioskScreenLanguageSetting
                retCmd.DisplayText = string_table.SettingsPanelUI_lnkLanguage
                retCmd.DisplayIcon = My.Resources.w8_lang_sm
            Case RoleCommand.AdminCommand.KioskSurveys
                retCmd.DisplayText = string_table.SettingsPanelUI_lnkSurveyList
                retCmd.DisplayIcon = My.Resources.w8_survey_sm
            Case RoleCommand.AdminCommand.EmergencyListSettings
                retCmd.DisplayText = string_table.SettingsPanelUI_lnkEmergencyListSettings
                retCmd.DisplayIcon = My.Resources.w8_emergncy_list_sm

            ' PrebookConfirmationSettings uses SecurityPass_32x32, and the last three admin
            ' entries use _edit icons, unlike most entries above, which use w8_ icons ending in
            ' _sm.
            Case RoleCommand.AdminCommand.PrebookConfirmationSettings
                retCmd.DisplayText = string_table.SettingsPanelUI_lnkPrebookConfirmationSettings
                retCmd.DisplayIcon = My.Resources.SecurityPass_32x32

            Case RoleCommand.AdminCommand.AlertRecipientMessagingSettings
                retCmd.DisplayText = string_table.SettingsPanelUI_lnkAlertRecipientSettings
                retCmd.DisplayIcon = My.Resources.alert_warning_edit
            Case RoleCommand.AdminCommand.CloudSettings
                retCmd.DisplayText = string_table.SettingsPanelUI_lnkCloudSettings
                retCmd.DisplayIcon = My.Resources.cloud_settings_edit
            Case RoleCommand.AdminCommand.GDPRSettings
                retCmd.DisplayText = string_table.GDPRSettingsUI_InfoHeaderText
                retCmd.DisplayIcon = My.Resources.GDPRSettings_edit
        End Select

        ' Clears only the local reference. The table held by the singleton stays in place and is
        ' read again on the next call.
        string_table = Nothing
        ' Ownership passes to the caller; this method keeps no reference to the returned object.
        Return retCmd
    End Function

#End Region

End Class
