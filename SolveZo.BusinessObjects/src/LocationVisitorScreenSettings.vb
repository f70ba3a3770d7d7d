' Holds the visitor screen settings for one location as public fields with defaults, covering the
' kiosk messages, the help section, layout, the web sign-in fields and hosts, and the modules
' switched on. There are no methods, so a new instance gets its defaults from the field
' initializers. The XmlIgnore attributes keep the two images out of XML serialization. Colors are
' wrapped in XmlSerializableColor so that each one is stored as an ARGB integer. The nested
' WebSigninField groups the visible and mandatory flags for the sign-in fields, and List gives a
' typed collection of settings.
Imports System.Xml.Serialization
Imports Alnovik.BusinessServices

Public Class LocationVisitorScreenSettings
    ''' <summary>
    ''' Because these images are XmlIgnore, an instance read back from XML keeps the Nothing default
    ''' here until code sets an image again.
    ''' </summary>
    <XmlIgnore()> Public CompanyLogo As Drawing.Image = Nothing
    <XmlIgnore()> Public BackImage As Drawing.Image = Nothing

    Public LocationID As Long = 0

    'New Properties
    Public BackColor1 As New XmlSerializableColor(Color.LightBlue)
    ''' <summary>
    ''' Each color is an XmlSerializableColor built from a fixed color, so its ARGB integer is
    ''' already set at construction and is the value written out.
    ''' </summary>
    Public BackColor2 As New XmlSerializableColor(Color.RoyalBlue)
    Public ForeColor As New XmlSerializableColor(Color.Black)
    Public ButtonColor As New XmlSerializableColor(Color.FromArgb(248, 248, 248))
    Public ButtonBorderColor As New XmlSerializableColor(Color.DodgerBlue)

    'MESSAGE AT KISOK
    'NEW MESSAGE AT KIOSK SETTINGS
    Public LoginMsgAtKioskSettings As New List(Of LoginMsgAtKioskSetting)
    ''' <summary>
    ''' Plain integers with no range check here, so zero or negative values are kept as given.
    ''' </summary>
    Public SecondToShowMessageAtKiosk As Integer = 5
    Public IsShowAfterLogInMessageAtKiosk As Boolean = False

    'HELP SECTION MESSAGE AT KIOSK
    Public IsShowHelpMessageAtKiosk As Boolean = False
    Public SecondToShowHelpMessageAtKiosk As Integer = 5
    Public HelpMessageAtKioskBodyColor As New XmlSerializableColor(Color.White)
    ''' <summary>
    ''' There is one help text for each suffix, eleven in all. Each starts empty, and none falls
    ''' back to another.
    ''' </summary>
    Public HelpMsgTextAtKioskEng As String = String.Empty
    Public HelpMsgTextAtKioskAus As String = String.Empty
    Public HelpMsgTextAtKioskSwe As String = String.Empty
    Public HelpMsgTextAtKioskNor As String = String.Empty
    Public HelpMsgTextAtKioskDen As String = String.Empty
    Public HelpMsgTextAtKioskGer As String = String.Empty
    Public HelpMsgTextAtKioskPol As String = String.Empty
    Public HelpMsgTextAtKioskFin As String = String.Empty
    Public HelpMsgTextAtKioskLat As String = String.Empty
    Public HelpMsgTextAtKioskEst As String = String.Empty
    Public HelpMsgTextAtKioskItl As String = String.Empty

    'Activate send sms from Kiosk
    Public ActivateHelpSms As Boolean = False
    ''' <summary>
    ''' The receiver number and message are free text with empty defaults, and no format is checked
    ''' here.
    ''' </summary>
    Public ActivateHelpSmsReceiverMobileNo As String = String.Empty
    Public ActivateHelpSmsReceiverMessage As String = String.Empty
    Public ActivateHelpSmsVisitorMobNo As Boolean = False
    'HELP SECTION MESSAGE AT KIOSK

    'Activate hosts data from Host table
    Public OnlyPredefinedHosts As Boolean = False
    Public ShowTelvaliaLogo As Boolean = True
    Public OptSetting As OptionEnum = OptionEnum.Color
    Public RightAlignFields As Boolean = False
    Public TopAlignFields As Boolean = False
    ''' <summary>
    ''' WebCamLocation picks a fixed corner, and WebCamAlignManual is a separate flag that defaults
    ''' to off.
    ''' </summary>
    Public WebCamLocation As WebCameraLocationEnum = WebCameraLocationEnum.TopLeft
    Public WebCamAlignManual As Boolean = False
    Public Font_Name As String = "Arial"
    Public ButtonSize As Integer = 11
    Public ApartControl As Integer = 7
    Public FontSize As Integer = 18

    'Web Singin Location
    Public LocationXWeb As Integer = 50
    ''' <summary>
    ''' The two coordinate pairs are separate, with the Web pair at (50, 40) and the other at (250,
    ''' 100), and neither is derived from the other.
    ''' </summary>
    Public LocationYWeb As Integer = 40
    Public LocationX As Integer = 250
    Public LocationY As Integer = 100

    Public FlagLocation As FlagLocationEnum = FlagLocationEnum.TopRight

    'Web Signin Field properties
    Public Class WebSigninField
        ''' <summary>
        ''' The flags come in Visible/Mandatory pairs that all start False, and nothing here forces
        ''' a mandatory field to be visible as well.
        ''' </summary>
        Public IsTelephoneVisible As Boolean = False
        Public IsTelephoneMandatory As Boolean = False
        Public IsCellphoneVisible As Boolean = False
        Public IsCellphoneMandatory As Boolean = False
        Public IsEmailVisible As Boolean = False
        Public IsEmailMandatory As Boolean = False
        Public IsDescriptionVisible As Boolean = False
        Public IsDescriptionMandatory As Boolean = False
        Public IsDepartmentVisible As Boolean = False
        Public IsDepartmentMandatory As Boolean = False
        Public IsLocationVisible As Boolean = False
        Public IsLocationMandatory As Boolean = False
        Public IsIDNumberVisible As Boolean = False
        Public IsIDNumberMandatory As Boolean = False
        Public IsCitizenshipVisible As Boolean = False
        Public IsCitizenshipMandatory As Boolean = False
        Public IsCarRegistrationNoVisible As Boolean = False
        Public IsCarRegistrationNoMandatory As Boolean = False
        Public IsFieldExpanded As Boolean = False
    End Class
    ''' <summary>
    ''' Created eagerly, so a new settings instance never has this reference as Nothing.
    ''' </summary>
    Public WebSignInFields As New WebSigninField

    Public IsAutoFillVisitorAndCompanyAtWebSignIn As Boolean = False
    Public IsAutoFillHostAtWebSignIn As Boolean = False
    Public AllowUserToAddNewHostFromSigninOnlyWeb As Boolean = False
    Public ActivateHideVisitorOnlyShowInManagerAtSignInWeb As Boolean = False
    ''' <summary>
    ''' Defaults to True, unlike most other feature flags in this class.
    ''' </summary>
    Public ActivateMultipleLoginFromSameCompanyAtSignInWeb As Boolean = True
    Public VisitorScreenLanguageId As String = String.Empty

    'Host suggestion list property
    Public UseAutoSuggestHostListAtWebKiosk As Boolean = True
    Public UseAutoSuggestHostListMaxValueAtWebKiosk As Boolean = False
    ''' <summary>
    ''' The limit of 6 only matters alongside the flag above, which defaults to False.
    ''' </summary>
    Public AutoSuggestHostListMaxValueAtKiosk As Integer = 6

    'New Kiosk Properties
    Public ShowClearformBtnAtWebKiosk As Boolean = False
    Public HideCompanyFieldWebKiosk As Boolean = False
    Public HideHostFieldAtWebKiosk As Boolean = False
    ''' <summary>
    ''' A host to hide can be given by this Long (default 0) or by HideHostGuidIDAtWebKiosk (default
    ''' Guid.Empty).
    ''' </summary>
    Public HideHostIDAtWebKiosk As Long = 0
    'Hide Host list filter
    Public HostFilterListAtWebKiosk As New List(Of FilterCondition)

    Public ActivateWebSignInModule As Boolean = False

    'Web sigin Module at kisok
    Public HideHostGuidIDAtWebKiosk As Guid = Guid.Empty
    Public LocationGuid As Guid = Guid.Empty
    Public WebSingInDomainName As String = "<DOMAIN NAME>"

    'Activate modules
    Public ActivateStaffModuleWebSignin As Boolean
    ''' <summary>
    ''' These flags have no initializer, so by language rules they start as False.
    ''' </summary>
    Public ActivateTouchKeyboardWebSignin As Boolean
    Public ActivateSolvezoInbuiltKeyboardWebSignin As Boolean
    Public ActivateVisitorSingOutOption As Boolean
    Public ActivateGetPinCodeSecurityModule As Boolean
    Public XCloseColor As New XmlSerializableColor(Color.DarkGray)
    'Activate modules

    'property to auto suggest hosts from prebooked users
    Public OnlySuggestFromPrebookedVisitorsAtWebSignin As Boolean = False

    Public SelectFromPrebookedUsersOnlySuggestAtWebSignin As Boolean = False

    ''' <summary>
    ''' Created eagerly like WebSignInFields, so callers can read its members without a null check
    ''' on a new instance.
    ''' </summary>
    Public ParkingSystemSetting As New ParkingSystemSetting()
    Public Printbadge As Boolean = False

    ''' <summary>
    ''' This is a separate field from VisitorScreenLanguageId above, and both start empty.
    ''' </summary>
    Public KioskDefaultLanguageId As String = String.Empty

    ''' <summary>
    ''' Typed collection of settings, with nothing added to List(Of LocationVisitorScreenSettings).
    ''' </summary>
    Public Class List
        Inherits List(Of LocationVisitorScreenSettings)
    End Class


End Class
