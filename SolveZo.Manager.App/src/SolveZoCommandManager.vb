Imports Alnovik.ApplicationFramework
Imports Alnovik.ApplicationFramework.PageManager

Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices

'''<summary>
'''Commands specific to SolveZo 
'''applications. Contains <see cref="AppCommand"/> instances
'''that creates and/or views dialogs/pages.
'''</summary>
Public Class SolveZoCommandManager
    Inherits SolveZo.Common.CommandManagerBase

    '''<summary>
    '''Prints a page if it implements IPrintablePage
    '''</summary>
    Public PrintCurrentPage As New PrintPageCommand()

    '''<summary>
    '''Edit a Host object
    '''</summary>
    Public EditHost As New EditHostCommand

    '''<summary>
    '''Edit a visitor
    '''</summary>
    Public EditVisitor As New EditVisitorCommand

    '''<summary>
    ''' Delete the on hold occasion from database and datatable object traverses the selected row collection 
    ''' array index in descending order 
    ''' </summary>
    Public DeleteOnHoldOccasion As New DeleteOnHoldOccasionCommand()

    '''<summary>
    ''' Delete the on lunch occasion from database and datatable object traverses the selected row collection 
    ''' array index in descending order 
    ''' </summary>
    Public DeleteOnLunchOccasion As New DeleteOnLunchCommand()

    '''<summary>
    ''' Activate the on hold occasion
    ''' </summary>
    Public ActivateOnHoldOccasion As New ActivateOnHoldOccasionCommand()

    '''<summary>
    ''' Login on hold occasion
    ''' </summary>
    Public LoginOnHoldOccasion As New LoginOnHoldOccasionCommand()

    '''<summary>
    ''' View quick add groups
    ''' </summary>
    Public QuickAddGroup As New QuickAddGroupCommand

    '''<summary>
    '''View the import host list page
    '''</summary>
    Public ViewImportHostList As New ViewImportHostListCommand

    '''<summary>
    '''View the import visitor list page
    '''</summary>
    Public ViewImportVisitorList As New ViewImportVisitorListCommand

    '''<summary>
    '''View the import prebooked visit list page
    '''</summary>
    Public ViewImportPrebookedList As New ViewImportPrebookedListCommand

    '''<summary>
    '''View the SignInUI page
    '''</summary>
    Public ViewCheckIn As New ViewCheckInCommand

    '''<summary>
    '''View the SignOutUI page
    '''</summary>
    Public ViewCheckOut As New ViewPageCommand(SignOutUI.Provider)

    '''<summary>
    '''View the SignOutOldVisitsUI page
    '''</summary>
    Public ViewCheckOutOldVisits As New ViewPageCommand(SignOutOldVisitsUI.Provider)

    '''<summary>
    '''View the Active visits page
    '''</summary>
    Public ViewActiveVisits As New ViewPageCommand(ActiveVisitsUI.Provider)

    '''<summary>
    '''View the Today's visits page
    ''' </summary>
    Public ViewTodaysVisits As New ViewPageCommand(TodaysVisitsUI.Provider)

    '''<summary>
    '''View the On Lunch page
    ''' </summary>
    Public ViewOnLunch As New ViewPageCommand(TemperoryOutVisitsUI.Provider)

    '''<summary>
    '''View the Logged in Staff Page
    ''' </summary>
    Public ViewStaffLoggedIn As New ViewPageCommand(StaffOccasionUI.Provider)

    '''<summary>
    '''View the on hold visits list page
    '''</summary>
    Public ViewOnHoldVisits As New ViewPageCommand(OnHoldVisitsUI.Provider)

    '''<summary>
    '''View the check in on hold page
    '''</summary>
    Public ViewCheckInOnHold As New ViewPageCommand(SignInOnHoldUI.ConcreteProvider)

    '''<summary>
    '''View the visit manager start page
    '''</summary>
    Public ViewStartPage As New ViewPageCommand(StartPageUI.Provider)

    '''<summary>
    '''View the search visitors page
    '''</summary>
    Public ViewSearchPage As New ViewSearchPageCommand

    '''<summary>
    '''View the visit info page
    '''</summary>
    Public ViewVisitInfo As New ViewVisitInfoCommand

    '''<summary>
    '''View the reports page
    '''</summary>
    Public ViewReportPage As New ViewPageCommand(ReportsUI.Provider)

    '''<summary>
    '''View the settings panel
    '''</summary>
    Public ViewSettingsPanel As New ViewPageCommand(SettingsPanelUI.Provider)

    '''<summary>
    '''View the badge and print settings page
    '''</summary>
    Public ViewBadgePrintSettings As New ViewPageCommand(BadgePrintSettingsUI.Provider)

    '''<summary>
    '''View the host list page
    '''</summary>
    Public ViewHostList As New ViewPageCommand(HostListUI.Provider)

    '''<summary>
    '''View the visitor list page
    '''</summary>
    Public ViewVisitorList As New ViewPageCommand(VisitorListUI.Provider)

    '''<summary>
    '''View a page with arguments
    '''</summary>
    Public ViewPageWithArgument As New ViewPageCommandWithArgument

    '''<summary>
    '''View the Local Settings
    '''</summary>
    Public ViewLocalSettings As New ViewPageCommand(LocalSettingsUI.Provider)

    '''<summary>
    '''View the Host Messaging Settings
    '''</summary>
    Public ViewHostMessagingSettings As New ViewPageCommand(HostMessagingSettingsUI.Provider)

    ''' <summary>
    ''' All commands here are built as field initializers when the manager is built, in
    ''' declaration order. PrintCurrentPage subscribes to the page manager's events at that
    ''' point, so the application's Pages must already exist.
    ''' </summary>
    Public ViewVisitorMessagingSettings As New ViewPageCommand(VisitorMessagingSettingsUI.Provider)

    '''<summary>
    '''View the Visitor Screen Settings
    ''' </summary>
    Public ViewVistorScreenSettings As New ViewPageCommand(VisitorScreenSettingsUI.Provider)

    '''<summary>
    '''View the online solvezo help page in a web browser
    ''' </summary>
    Public ViewHelp As New ViewHelpCommand

    ''' <summary>
    ''' Shows the user-defined field settings page. The provider is read once, when this field
    ''' is initialized, and that same object is passed to the page manager on every execution.
    ''' </summary>
    Public ViewUserDefinedFieldSettings As New ViewPageCommand(UserDefinedFieldSettingsUI.Provider)

    '''<summary>
    '''View the Visitor Screen Language Settings
    ''' </summary>
    Public ViewVistorScreenLanguageSettings As New ViewPageCommand(VisitorScreenLanguageSettingsUI.Provider)

    ''' <summary>
    ''' Shows the advanced global settings page. Arguments given to Execute are ignored; only
    ''' the stored provider decides which page opens.
    ''' </summary>
    Public ViewAdvancedGlobalSettings As New ViewPageCommand(AdvancedGlobalSettingsUI.Provider)

    ''' <summary>
    ''' Shows the general global settings page through the same ViewPageCommand pattern as the
    ''' other settings pages.
    ''' </summary>
    Public ViewGeneralGlobalSettings As New ViewPageCommand(GeneralGlobalSettingsUI.Provider)

    '''<summary>
    '''View the Survey List
    ''' </summary>
    Public ViewSurveyList As New ViewPageCommand(SurveyListUI.Provider)

    '''<summary>
    '''View the Survey Editor
    ''' </summary>
    Public ViewCreateSurvey As New ViewPageCommand(CreateSurveyUI.Provider)

    '''<summary>
    '''View the Edit Survey
    ''' </summary>
    Public ViewEditSurvey As New ViewPageCommand(EditSurveyUI.Provider)

    '''<summary>
    '''View the Create survey question
    ''' </summary>
    Public ViewCreateSurveyQuestion As New ViewPageCommand(CreateSurveyQuestionUI.Provider)

    '''<summary>
    '''View the Emergency List Settings
    ''' </summary>
    Public ViewEmergencyListSettings As New ViewPageCommand(EmergencyListSettingsUI.Provider)

    '''<summary>
    '''Edit the import data from text file
    ''' </summary>
    Public EditImportTextFileSetting As New EditImportTextFileSettingCommand()

    '''<summary>
    '''View the Users and Roles settings
    '''</summary>
    Public ViewUsersAndRolesSettings As New ViewPageCommand(UserFunctionUI.Provider)

    '''<summary>
    '''View the Prebook Confirm settings
    '''</summary>
    Public ViewPrebookConfirmationSettings As New ViewPageCommand(PrebookConfirmationSettingsUI.Provider)

    ''' <summary>
    ''' Shows the alert recipient settings page. The provider is captured once, when the manager
    ''' is constructed.
    ''' </summary>
    Public ViewAlertRecipientSettings As New ViewPageCommand(AlertRecipientSettingsUI.Provider)

    ''' <summary>
    ''' Shows the cloud settings page. This uses the same provider object on every execution.
    ''' </summary>
    Public ViewCloudSettings As New ViewPageCommand(CloudSettingsUI.Provider)

    ''' <summary>
    ''' Shows the GDPR settings page. Arguments given to Execute are ignored.
    ''' </summary>
    Public ViewGDPRSettings As New ViewPageCommand(GDPRSettingsUI.Provider)

End Class
