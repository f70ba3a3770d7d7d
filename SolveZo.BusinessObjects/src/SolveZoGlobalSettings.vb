Imports Alnovik.BusinessServices
Imports System.Xml.Serialization

''' <summary>
''' Global settings shared by every program and machine, held as public fields so
''' XmlSerializer can save and load them (root element SolveZoGlobalSettings). Nested settings
''' objects and lists are created up front, so a new instance never holds Nothing in them.
''' GlobalVersion 0 marks a new instance; the version manager raises it step by step.
''' </summary>
Public Class SolveZoGlobalSettings

    <XmlIgnore()> _
    Public LastUpdated As New NullableDate

    Public GlobalVersion As Integer = 0
    Public SyncRowVersion As Long = 0
    Public SyncPcName As String = String.Empty
    Public GlobalLanguageId As String = String.Empty

    'manager lists
    Public ListRefreshSeconds As Integer = 30
    Public MaxVisitsToReturnOnSearch As Integer = 500
    Public KioskCacheRefreshSeconds As Integer = 60
    Public WebCamPreviewRate As Integer = 30

    Public IsAdminPassword As Boolean = False
    Public AdminPassword As String = String.Empty

    'log out handling
    Public ForceManualLogOut As Boolean = False
    Public IsAutoLogOutNoRelogin As Boolean = False
    Public ShowDialogVisitorLoggedOut As Boolean = False
    Public VisitorsCanNotLogInAgainAfterLoggingOut As Boolean = False
    Public AutoLogoutVisitor As Boolean = False
    Public TemporaryLogoutVisitor As Boolean = False
    Public AutoLogoutVisitorAtTime As Date = New Date(Date.Now.Year, Date.Now.Month, Date.Now.Day, 23, 59, 0)
    Public AutoLogoutVisitorAddValidToTime As Boolean = False
    Public AutoLogoutVisitorAddValidToTimeHours As Integer = 0
    Public AutoLogoutVisitorAddValidToTimeMinute As Integer = 0
    Public AutoLogoutStaff As Boolean = False
    Public AutoLogoutStaffAtTime As Date = New Date(Date.Now.Year, Date.Now.Month, Date.Now.Day, 23, 59, 0)
    Public EndOfWorkDayHour As Integer = 23

    'valid to time of a visit
    Public IsDefaultValidDaySameDay As Boolean = True
    Public DefaultDaysSetting As Integer = 0
    Public DefaultHourSetting As Integer = 0
    Public IsDefaultMaxEndDate As Boolean = False
    Public DefaultMaxEndDate As Integer = 1

    'visitor id and booking id
    Public VisitorIDPrefix As String = String.Empty
    Public VisitorIDFormat As Integer = 6
    Public BookingIDFormat As Boolean = False
    Public BookingIDPINFormat As Integer = 4

    'prebooked visitors at the kiosk and the manager
    Public ShowNewPrebookedVisitor As Boolean = False
    Public ShowExistingPrebookedVisitor As Boolean = False
    Public ShowPrebookDropDownAndSuggestPrebookedVisitor As Boolean = False
    Public SelectFromPrebookedUsers As Boolean = False
    Public OnlySuggestFromPrebookedVisitors As Boolean = False
    Public SelectFromPrebookedUsersOnlySuggest As Boolean = False
    Public DoNotShowPrebookedDropdownSuggestFromPrebookedAtExactMatch As Boolean = False
    Public VisitorWillOnlyBeMatchedWithPrebookedVisitorsNoNewRegistration As Boolean = False
    Public DoNotLoginVisitorIfPrebookedBadgeIsPrinted As Boolean = False
    Public NotVisibleManagerPrebookedVisitors As Boolean = False
    Public ShowAccessGroupVisitorAtPrebook As Boolean = False

    'web prebook
    Public IsHidePrebookedAtWeb As Boolean = False
    Public NotValidWebPrebookedVisitors As Boolean = False
    Public ActivateHideVisitorOnlyShowInManagerAtPrebookWeb As Boolean = False
    Public ActivateMultipleLoginFromSameCompanyAtPrebookWeb As Boolean = False
    Public IsAutoFillVisitorAndCompanyAtWeb As Boolean = False
    Public IsAutoFillHostAtWeb As Boolean = False
    Public ShowImportVisitorsAtWeb As Boolean = False
    Public AddNewPictureAtPrebookWeb As Boolean = False
    Public AllowUserToAddNewHostFromPrebookOnlyWeb As Boolean = False
    Public ActivateLogonFormAtPrebookScreenAtWeb As Boolean = False
    Public ActivateAutoLogonAtPrebookScreenAtWeb As Boolean = False
    Public ActivateADLightLogonAtPrebookWeb As Boolean = False
    Public ADFSLogin As Boolean = False
    Public WebPrebookFields As New LocationVisitorScreenSettings.WebSigninField
    Public HostFilterListAtWebPrebook As New List(Of FilterCondition)

    'messaging
    Public IsSendPrebookMessage As Boolean = False
    Public SendPrebookMessageDays As Integer = 3
    Public SendPrebookMessageHours As Integer = 0
    Public IsMailCalendarBooking As Boolean = False
    Public HostMessagingSettings As New MessagingSetting.List
    Public VisitorMessagingSettings As New MessagingSetting.List
    Public AlertRecipientMessagingSettings As New MessagingSetting.List
    Public AlertRecipientSettings As New AlertRecipientSettings

    'emergency list
    Public EmergencyListPrintShortcutKey As String = "F11"
    Public EmergencyListSMTPMailSettings As New SMTPMailSettings
    Public EmergencyListLocationSettings As New EmergencyListLocationSettings.List

    'badges
    Public BadgeList As New BadgeList
    Public BadgePrintLayout As New VisitBadgePrintLayout

    'visitor screen and locations
    Public VisitorScreen As New VisitorScreenSettings
    Public VisitorScreenLanguage As New VisitorScreenLanguageSettings
    Public LocationVisitorScreen As New LocationVisitorScreenSettings.List
    Public LoggedInLocationList As New List(Of ChangeLocationSetting)
    Public UserDefinedFields As New UserDefinedFieldSettings
    Public PrebookConfirmationSettings As New PrebookConfirmationSettings

    'directory and host imports
    Public ADSList As New ADSettingList
    Public ImportADAtTime As Date = Date.Today
    Public IsEnableADSyncWithDeletedUsers As Boolean = False
    Public IsADSyncWithDisable As Boolean = False
    Public IsADSyncWithDelete As Boolean = False
    Public ADDepartmentFixedValues As New List(Of String)
    Public ADLocationFixedValues As New List(Of String)
    Public ADCompanyFixedValues As New List(Of String)
    Public ImportHostSQLSetting As New ImportHostSqlSetting
    Public ImportHostWEBSetting As New ImportHostWebSetting
    Public ImportHostWEBSettingAzure As New ImportHostWebSettingAzure

    'integrations
    Public PassageSystemSetting As New PassageSystemSettings
    Public RcoRCardM5SystemSetting As New RCOSetting
    Public ArxSystemSetting As New ARXSetting
    Public WiFiModule As New WiFiModule
    Public CloudCompanySettings As New CloudCompanySetting
    Public DBLicence As New DBLicenceSettings

    'older settings, read only by the version manager's upgrade steps
    Public AutoLogoutVisitorHours As Integer = 0
    Public BatchPrintSettings As New BatchPrintSettings
    Public BatchParkingPrintSettings As New BatchPrintSettings
    Public HostMail As New MailSettings
    Public HostSMS As New SMSMailSettings
    Public VisitorMail As New MailSettings
    Public VisitorSMS As New SMSMailSettings
    Public IsAnonymousVisitorInfo As Boolean = False
    Public IsAnonymousVisitorInfoByPermanentLogout As Boolean = False
    Public AnonymousVisitorInfoDays As Integer = 0
    Public DeletePrebookedVisitorDays As Integer = 0

    ''' <summary>
    ''' Finds the screen language of a language code such as "swe" or "eng" (ids are
    ''' "_language_id_" plus the code). An unknown code gives the global language, else the first.
    ''' </summary>
    Public Function GetLanguageByLanguageCode(ByVal languageCode As String) As VisitorLanguage
        Dim list As List(Of VisitorLanguage) = VisitorScreenLanguage.LanguageList
        Dim language As VisitorLanguage = list.FirstOrDefault(Function(l) l.ID = "_language_id_" & languageCode)
        If language Is Nothing Then language = list.FirstOrDefault(Function(l) l.ID = GlobalLanguageId)
        If language Is Nothing Then language = list.FirstOrDefault()
        Return language
    End Function

End Class
