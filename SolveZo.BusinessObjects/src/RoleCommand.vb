' Command identifiers are grouped into three nested classes, one each for user, admin and mobile
' permissions. Each class has a type tag constant, Shared string fields holding the command IDs,
' and a function that assembles those IDs into a new List(Of String). RoleCommand itself pairs one
' command ID with the text and image used to show it, which is why System.Drawing is imported.
Imports System.Drawing
''' <summary>
''' A display record: CommandID is meant to hold one of the strings below, and DisplayText with
''' DisplayIcon describe how the command appears.
''' </summary>
Public Class RoleCommand
    Public Property CommandID As String
    Public Property DisplayText As String
    Public Property DisplayIcon As Image
    ''' <summary>
    ''' User-level command IDs, mostly prefixed "_user_", for viewing, signing in, prebooking and
    ''' reporting on visits.
    ''' </summary>
    Public Class UserRoleCommand
        ''' <summary>
        ''' RoleCommandType is a true Const, while the command IDs below are Shared fields, so
        ''' assigning to one at run time changes what GetUserCommands returns from then on.
        ''' </summary>
        Public Const RoleCommandType As String = "__user"
        Public Shared ViewSignInVisits As String = "_user_view_signin_visits"
        Public Shared ViewTodayVisits As String = "_user_view_today_visits"
        Public Shared ViewPrebookedVisits As String = "_user_view_prebooked_visits"
        Public Shared ViewTemperoryOutVisits As String = "_user_view_temperoryout_visits"
        Public Shared ViewNotSignOutOldVisits As String = "_user_view_signout_old_visits"
        Public Shared ViewSignInStaffVisits As String = "_user_view_signin_staff_visits"

        Public Shared QuickAddGroup As String = "_user_quick_add_group"
        Public Shared AccessGroupVisitor As String = "_user_access_group_visitor"
        Public Shared SignIn As String = "_user_signin"
        Public Shared DoNotSendNotificationToHost As String = "_user_donotsendnotificationtohost"
        Public Shared SignInUDF As String = "_user_signin_udf"
        Public Shared SignInPrintOutOption As String = "_user_signin_printout_option"
        Public Shared CreatehostFromSignIn As String = "_user_create_host_from_signin_page"

        Public Shared PrebookVisit As String = "_user_prebook_visit"
        Public Shared PrebookVisitUDF As String = "_user_prebook_visit_udf"
        Public Shared PrebookVisitValidTo As String = "_user_prebook_visit_validto"
        Public Shared ViewSignOut As String = "_user_view_signout"
        Public Shared ViewSignOutExport As String = "_user_view_signout_export"

        Public Shared ViewStatistic As String = "_user_view_statistic"
        Public Shared ViewTimeReport As String = "_user_view_timereport"
        Public Shared ViewVisitors As String = "_user_view_visitors"

        Public Shared EnableSearch As String = "_user_enable_search"
        Public Shared EnablePrint As String = "_user_enable_print"
        Public Shared ImportVisitors As String = "_user_import_visitors"
        ''' <summary>
        ''' These two IDs do not carry the "_user_" prefix, so code that filters by prefix will not
        ''' find them.
        ''' </summary>
        Public Shared PrebookConfirmationCommand As String = "_prebook_confirmation_command"
        Public Shared MakeNotValidatedPrebookingsVisible As String = "_make_not_validated_prebookings_visible"
        Public Shared EditVisitInfo As String = "_user_edit_visit_info"

        ''' <summary>
        ''' A new list is built on every call, so callers can change it freely. The order follows
        ''' the Add calls, not the declaration order, which puts AccessGroupVisitor last. It returns
        ''' 26 entries.
        ''' </summary>
        Public Shared Function GetUserCommands() As List(Of String)
            Dim newList As New List(Of String)
            newList.Add(ViewSignInVisits)
            newList.Add(ViewTodayVisits)
            newList.Add(ViewPrebookedVisits)
            newList.Add(ViewTemperoryOutVisits)
            newList.Add(ViewNotSignOutOldVisits)
            newList.Add(ViewSignInStaffVisits)

            newList.Add(QuickAddGroup)
            newList.Add(SignIn)
            newList.Add(DoNotSendNotificationToHost)
            newList.Add(SignInUDF)
            newList.Add(SignInPrintOutOption)
            newList.Add(CreatehostFromSignIn)
            newList.Add(PrebookVisit)
            newList.Add(PrebookVisitUDF)
            newList.Add(PrebookVisitValidTo)
            newList.Add(ViewSignOut)
            newList.Add(ViewSignOutExport)
            newList.Add(ViewStatistic)
            newList.Add(ViewTimeReport)
            newList.Add(ViewVisitors)
            newList.Add(EnableSearch)
            newList.Add(EnablePrint)
            newList.Add(PrebookConfirmationCommand)
            newList.Add(MakeNotValidatedPrebookingsVisible)
            newList.Add(EditVisitInfo)
            newList.Add(AccessGroupVisitor)
            Return newList
        End Function
        ''' <summary>
        ''' A named string list type for holding user command IDs; its constructor only calls the
        ''' base constructor.
        ''' </summary>
        Public Class List
            Inherits List(Of String)
            Public Sub New()
                MyBase.New()
            End Sub
        End Class
    End Class
    ''' <summary>
    ''' Admin command IDs, each prefixed "_admin_", cover the settings and configuration screens.
    ''' </summary>
    Public Class AdminCommand
        Public Const RoleCommandType As String = "__admin"
        Public Shared LocalSettings As String = "_admin_local_settings"
        Public Shared DatabaseProviderSettings As String = "_admin_database_provider_settings"
        Public Shared GeneralSetting As String = "_admin_general_setting"
        Public Shared PrintVisitorBadge As String = "_admin_print_visitor_badge"
        Public Shared HostMessaging As String = "_admin_host_messaging"
        Public Shared ViewHosts As String = "_admin_view_hosts"
        Public Shared ViewVisitors As String = "_admin_view_visitors"
        Public Shared UserRoleAndScope As String = "_admin_user_role_scope"
        Public Shared UserdefinedFields As String = "_admin_userdefined_fields"
        Public Shared KioskScreenSettings As String = "_admin_kiosk_screen_settings"
        Public Shared VisitorMessaging As String = "_admin_visitor_messaging"
        Public Shared KioskScreenLanguageSetting As String = "_admin_kiosk_screen_language_settings"
        Public Shared KioskSurveys As String = "_admin_kiosk_surveys"
        Public Shared EmergencyListSettings As String = "_admin_emergency_list_settings"
        Public Shared PrebookConfirmationSettings As String = "_admin_prebook_confirmation_settings"
        Public Shared AlertRecipientMessagingSettings As String = "_admin_alert_recipient_messaging_settings"
        Public Shared CloudSettings As String = "_admin_cloud_settings"
        Public Shared GDPRSettings As String = "_admin_gdpr_settings"
        ''' <summary>
        ''' Returns a new list of all 18 admin IDs in declaration order, so each call is independent
        ''' of any earlier result.
        ''' </summary>
        Public Shared Function GetAdminCommands() As List(Of String)

            Dim newList As New List(Of String)
            newList.Add(LocalSettings)
            newList.Add(DatabaseProviderSettings)
            newList.Add(GeneralSetting)
            newList.Add(PrintVisitorBadge)
            newList.Add(HostMessaging)
            newList.Add(ViewHosts)
            newList.Add(ViewVisitors)
            newList.Add(UserRoleAndScope)
            newList.Add(UserdefinedFields)
            newList.Add(KioskScreenSettings)
            newList.Add(VisitorMessaging)
            newList.Add(KioskScreenLanguageSetting)
            newList.Add(KioskSurveys)
            newList.Add(EmergencyListSettings)
            newList.Add(PrebookConfirmationSettings)
            newList.Add(AlertRecipientMessagingSettings)
            newList.Add(CloudSettings)
            newList.Add(GDPRSettings)
            Return newList
        End Function
        Public Class List
            Inherits List(Of String)
            Public Sub New()
                MyBase.New()
            End Sub
        End Class
    End Class
    ''' <summary>
    ''' Mobile command IDs, each prefixed "_mobile_".
    ''' </summary>
    Public Class MobileCommand
        Public Const RoleCommandType As String = "__mobile"
        Public Shared EmergencyList As String = "_mobile_emergency_list"
        Public Shared PrebookVisitor As String = "_mobile_prebook_visitor"
        Public Shared SignoutVisitors As String = "_mobile_signout_visitors"
        Public Shared ParkingList As String = "_mobile_parking_list"
        Public Shared AccessGroupVisitor As String = "_mobile_access_group_visitor"
        ''' <summary>
        ''' Returns a new list of the five mobile IDs in declaration order.
        ''' </summary>
        Public Shared Function GetMobileCommands() As List(Of String)
            Dim newList As New List(Of String)
            newList.Add(EmergencyList)
            newList.Add(PrebookVisitor)
            newList.Add(SignoutVisitors)
            newList.Add(ParkingList)
            newList.Add(AccessGroupVisitor)
            Return newList
        End Function
        Public Class List
            Inherits List(Of String)
            Public Sub New()
                MyBase.New()
            End Sub
        End Class
    End Class

End Class
