' Holds one kiosk and manager configuration as a single object made of public fields with inline
' defaults, along with the small helper classes it nests. Each nested settings object and list is
' created along with the instance, so a new SolveZoLocalSettings starts with none of these child
' fields null. XmlSerializer skips fields marked XmlIgnore, and colors are kept as ARGB integers
' rather than Color values. The main behaviour is the start-on-reboot switch. Its public get and
' set methods both call one private routine that reads or writes a value under the machine-wide
' Windows Run registry key, using the path built by GetVisitorExePath.
Imports Alnovik.BusinessServices
Imports System.Drawing
Imports System.IO
Imports System.Xml.Serialization

''' <summary>
''' Every setting is a public field with an inline initializer, so constructing the class already
''' yields a complete default configuration with no further setup call.
''' </summary>
Public Class SolveZoLocalSettings

    ''' <summary>
    ''' Numbering starts at 1, so a stored 0, such as the default of ActiveOtherScanIdTypeValueInt,
    ''' matches no member of this enum.
    ''' </summary>
    Public Enum ScanIdField
        IdNumber = 1
        TelePhone = 2
        CellPhone = 3
        VisitorID = 4
        VisitorPIN = 5
    End Enum

#Region "Win Startup settings registry keys"

    ''' <summary>
    ''' Windows starts each program listed under this Run key when a user logs on. The value name
    ''' used is RUN_EXE_DISPLAYNAME and its data is the full exe path.
    ''' </summary>
    Private Const SUBKEY_RUN As String = "SOFTWARE\Microsoft\Windows\CurrentVersion\Run"
    Private Const RUN_EXE_DISPLAYNAME As String = "SolveZo.Visitor.App"
    Private Const RUN_EXE_FILENAME As String = "SolveZo.Visitor.App.exe"

    ''' <summary>
    ''' Passing False writes an empty string rather than deleting the value.
    ''' GetStartVisitAppOnReboot reads an empty string as off, so a set followed by a get returns
    ''' the same answer.
    ''' </summary>
    Public Sub SetStartVisitAppOnReboot(ByVal value As Boolean)
        ManageStartVisitAppOnReboot(False, value)
    End Sub

    ''' <summary>
    ''' Returns True only when the Run value exists and its text is non-empty, so both a missing
    ''' value and one cleared by SetStartVisitAppOnReboot(False) give False.
    ''' </summary>
    Public Function GetStartVisitAppOnReboot() As Boolean
        Return ManageStartVisitAppOnReboot(True)
    End Function

    ''' <summary>
    ''' read picks the mode, and writeValue is only looked at when read is False. Both public
    ''' wrappers funnel through here, so this is the one place that knows the key name, the value
    ''' name and the path rule.
    ''' </summary>
    Private Function ManageStartVisitAppOnReboot(ByVal read As Boolean, Optional ByVal writeValue As Boolean = False) As Boolean
        ' The key is opened writable only for the write path (Not read), so reading never asks for
        ' write access to the machine-wide Run key.
        Using regKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(SUBKEY_RUN, Not read)
            If read Then
                Dim keyValue As Object = regKey.GetValue(RUN_EXE_DISPLAYNAME, Nothing)
                If keyValue Is Nothing Then
                    Return False
                Else
                    ' For example, a stored "C:\App\SolveZo.Visitor.App.exe" gives True, while the
                    ' empty string written for off gives False.
                    Return keyValue.ToString <> String.Empty
                End If
            Else
                Dim keyValue As String = String.Empty
                If writeValue Then
                    keyValue = GetVisitorExePath()
                End If
                ' Passing a String creates the value as a registry string, or overwrites it, so
                ' repeated calls leave exactly one entry under this name.
                regKey.SetValue(RUN_EXE_DISPLAYNAME, keyValue)
            End If
        End Using
        ' Nothing converted to Boolean is False. The read branches have already returned, so only
        ' the write path reaches here, and its result carries no meaning.
        Return Nothing
    End Function

    Private Function GetVisitorExePath() As String
        ' The path is built from the entry assembly's folder, not this library's. The kiosk
        ' exe must therefore sit beside whichever app makes the call. If the caller is
        ' "<dir>\Manager.exe", the stored value is "<dir>\SolveZo.Visitor.App.exe".
        Dim processingDirectory As String = Path.GetDirectoryName(Reflection.Assembly.GetEntryAssembly.Location)
        Return Path.Combine(processingDirectory, RUN_EXE_FILENAME)
    End Function

#End Region


    ''' <summary>
    ''' XmlIgnore keeps XmlSerializer from writing or reading this field and the guide image below,
    ''' so after an XML round trip both hold whatever the constructor gave them.
    ''' </summary>
    <XmlIgnore()> _
    Public LastUpdated As New NullableDate
    'This property use to Stroe QRCode scanner guide image
    <XmlIgnore()> _
    Public QrCodeGuideScannerImage As Image = Nothing


    Public Location As String = String.Empty
    Public LocationId As Long = 1
    ''' <summary>
    ''' The base members are ShowList = 0, ShowListPrintMail = 1 and OnlyPrintMail = 2. The aliases
    ''' below add no new numbers except None.
    ''' </summary>
    Public Enum EmergencyListDialogOptions
        ShowList 'show the dialog woth emergency list grid
        ShowListPrintMail 'show the dialog woth emergency list grid and list printimg and mailing options
        OnlyPrintMail 'show the dialog with only list printimg and mailing options
        ' Names the callers use; most stand for the same values as those above.
        ShowSetsList = ShowList
        ShowDialogAtPressEmergencyKey = ShowList
        EmergencyOnly = ShowList
        AllPrinterAndMail = ShowListPrintMail
        ShowDialogAtStartup = ShowListPrintMail
        SelectedPrinterAndMail = OnlyPrintMail
        AutomaticInitiateAtPressEmergencyKey = OnlyPrintMail
        ''' <summary>
        ''' None is the only member with a number of its own (3). Because the aliases share 0 to 2,
        ''' a stored value cannot tell which alias was set, and Enum name lookups on a shared value
        ''' may return any of its names.
        ''' </summary>
        None = 3
    End Enum


    ''' <summary>
    ''' This instance and ChangeLocationAtKioskSetting share a type but are created separately, so
    ''' changing one does not change the other.
    ''' </summary>
    Public LoggedInLocation As New ChangeLocationSetting

    ''' <summary>
    ''' Contain visitor filtering values which suppose apply at kiosk search
    ''' </summary>
    Public HostFilterList As New List(Of FilterCondition)

    'web cam settings
    Public UseWebCam As Boolean = False

    Public UseDirectShowWebCam As Boolean = False
    Public UseSelectedWebCam As Boolean = False

    Public CenterdPhotoWithRetake As Boolean = False

    ''' <summary>
    ''' Starts at -1, below any zero-based position, and so matches no camera in a list until it is
    ''' set.
    ''' </summary>
    Public SelectedWebCamIndex As Integer = -1

    ''' <summary>
    ''' The base members number Small = 0, Default = 1, LowMedium = 2, Medium = 3 and Larger = 4,
    ''' and every alias below reuses one of these.
    ''' </summary>
    Public Enum ControlSize
        'these values use for any kind of controls display font size and keyboard keys size
        Small
        [Default]
        LowMedium
        Medium
        Larger
        ' Names the callers use; most stand for the same values as those above.
        DefaultSize = [Default]
        Middle = [Default]
        Normal = [Default]
        ''' <summary>
        ''' S and S1 equal Default (1), not Small (0). No alias in this enum maps to Small.
        ''' </summary>
        S = [Default]
        S1 = [Default]
        MediumSmaller = LowMedium
        LowMediumSize = LowMedium
        M = LowMedium
        S2 = LowMedium
        Modest = LowMedium
        MediumLarger = Medium
        MediumSize = Medium
        L = Medium
        S3 = Medium
        Interactive = Medium
        BigSize = Larger
        XL = Larger
        S4 = Larger
        Original = Larger
        Large = Larger
        Largest = Larger
        Extra = Larger
        ExtraLarge = Larger
        XtraLarge = Larger
        Gigantic = Larger
        jumbo2 = Larger
    End Enum

    Public UseTouchKeybooard As Boolean = False
    Public UseInbuiltKeybooard As Boolean = False
    Public IsHideMousePointer As Boolean = False
    Public UseEraseClearBtn As Boolean = False
    Public ShowClearformBtnAtKiosk As Boolean = False
    ''' <summary>
    ''' Colors are packed ARGB integers. Color.FromArgb(UseEraseClearBtnColor) gives back the Color,
    ''' and the default is Color.Gray's value.
    ''' </summary>
    Public UseEraseClearBtnColor As Integer = Color.Gray.ToArgb

    Public WebCamBackColor As Integer = Color.Gray.ToArgb

    Public PinCodePageBackColor As Integer = Color.Gray.ToArgb

    Public KeyBackColor As Integer = Color.Gray.ToArgb
    Public KeyTextColor As Integer = Color.White.ToArgb
    Public KeyBorderColor As Integer = Color.White.ToArgb
    ''' <summary>
    ''' Defaults to Larger (4), while ControlSizeAtKiosk further down defaults to Medium (3), so
    ''' keyboard keys and other kiosk controls start at different sizes.
    ''' </summary>
    Public KeyboardSize As ControlSize = ControlSize.Larger
    Public KeyboardBottomLocationY As Integer = 50
    Public StaticKeyboardLanguageAtKiosk As Boolean = False
    Public StaticKeyboardLanguageID As String = String.Empty

    'auto fill settings
    Public UseAutoFill As Boolean = False


    ' host autosuggest visitor name settings
    Public UseAutoSuggestHostListAtKiosk As Boolean = True
    Public UseAutoSuggestHostListMaxValueAtKiosk As Boolean = False
    Public AutoSuggestHostListMaxValueAtKiosk As Integer = 6
    Public UseHostPictureSearchAtKiosk As Boolean = False

    'fingerprint settings
    Public ActivateFingerPrintScannerAtKiosk As Boolean = False
    Public SecondsToShowFingerPrintScanner As Integer = 5

    'Prebook settings
    Public AllowPrebookVisitorHrs As Integer = 2
    Public AllowPrebookVisitorMin As Integer = 0

    Public IsFingerPrintScanMandatory As Boolean = False

    'ID Scan
    Public ActivateIDScanFunctionAtKiosk As Boolean = False
    Public IDNumberScanOnlyAllowAlreadyPrebookedVisitors As Boolean = False

    'spacial id type scanner reader setting
    Public MinimumIDNumberLength As Integer = 6
    Public ActiveOtherScanIdType As Boolean = False
    Public ActiveOtherScanIdTypeValue As String = String.Empty
    ''' <summary>
    ''' The integer form defaults to 0, which no ScanIdField member uses because that enum starts at
    ''' IdNumber = 1.
    ''' </summary>
    Public ActiveOtherScanIdTypeValueInt As Integer = 0

    Public HideVisitorNameAtSignInOutFromScannerMessageAtKiosk As Boolean = False

    'AutoFill Name And Company Info With Scanner
    Public UseAutoFillNameCompany As Boolean = False


    Public HideMultiLogin As Boolean = False
    Public HideCompanyField As Boolean = False
    Public HideHostField As Boolean = False
    Public HideHostID As Integer = 0

    Public UseShortCutKeys As Boolean = True

#Region "VL-234"

    Public HideSendNotification As Boolean = False

#End Region

    'badge printing at kiosk
    Public BadgePrinterUseDefault As Boolean = False
    Public BadgePrinterSpecificID As String = String.Empty
    Public UseBadgePrinting As Boolean = False

    'Parking Badge Printing
    Public BadgePrinterUseDefaultParking As Boolean = False
    Public BadgePrinterSpecificIDParking As String = String.Empty
    Public UseBadgePrintingParking As Boolean = False


    'standard A4 printing at kiosk
    Public StandardPrinterUseDefault As Boolean = False
    Public StandardPrinterSpecificID As String = String.Empty
    Public UseStandardPrinting As Boolean = False

    'list of available badge printers
    Public BadgePrinterList As New BadgePrinterList

    'application language
    Public LanguageUseWindows As Boolean = True
    Public LanguageSpecificShortName As String = String.Empty

    Public DefaultBadgeID As String = String.Empty
    Public ScannerStartupWithWindows As Boolean = False
    ''' <summary>
    ''' A fresh RemeberLastOption means every remembered badge ID starts empty and every remember
    ''' flag starts at its own default.
    ''' </summary>
    Public RemeberLastOptions As New RemeberLastOption

    Public DoorOpener As New SolveZoDoorOpener
    Public EmergencyListSettings As New EmergencyListSettings()

    Public ImportTextSetting As New ImportTextFileSetting ' use to import visitor info from a Text file 

    Public ControlSizeAtKiosk As ControlSize = ControlSize.Medium

    Public Enum ShouldLogin
        AutoLogin = 0
        UsingSignIn = 1
        AfterSeconds = 2
        ' Names the callers use; most stand for the same values as those above.
        AutomaticLoginWithinTenSeconds = AutoLogin
        OUT = AutoLogin
        Required = AutoLogin
        SignInbyButton = UsingSignIn
        PartialyByClient = UsingSignIn
        AutomaticLoginAfter = AfterSeconds
        ShouldCheckIn = AfterSeconds
    End Enum
    ''' <summary>
    ''' Defaults to AutoLogin (0). OUT, Required and AutomaticLoginWithinTenSeconds are the same
    ''' number, so any of them reads back as this default.
    ''' </summary>
    Public ShouldLog As ShouldLogin = ShouldLogin.AutoLogin

    Public Enum SoundType
        SignIn = 0
        SignOut = 1
        NotLoggedIn = 2
    End Enum

    Public BewatorSettings As New BewatorSettings()


    Public IsKioskVL122Hardware As Boolean = False


    Public IsStandardPrintMsg As Boolean = True

    Public SecondsToShowKioskVL122PrintDialogAtKiosk As Integer = 5

    Public SecondsShouldLogin As Integer = 1

    Public IsDoNotShowPrintOutSignAtKiosk As Boolean = False

    'Keep manager webcam settings here
    Public UseAutoFillNameCompanyAtManager As Boolean = True
    Public UseAutoFillHostAtManager As Boolean = True

    Public UseWebCamAtManager As Boolean = False
    Public UseDirectShowWebCamAtManager As Boolean = False
    Public UseSelectedWebCamAtManager As Boolean = False
    Public SelectedWebCamIndexForManager As Integer = -1
    Public HideMultiLoginAtManager As Boolean = False
    Public HideCompanyFieldAtManager As Boolean = False

    'Scanner settings
    Public ScannerCOMPort As Integer = 0

    Public ActivateSkypeCall As Boolean = False
    Public UseDefaultSkypeID As Boolean = False
    Public DefaultSkypeID As String = String.Empty
    Public UseMultipleSkypeCallReceiver As Boolean = False

    Public SkypeContactList As New List(Of SkypeContact)

    'door opener action
    Public DoorOpnerWEB As New SolveZoDoorOpenerWEB
    'Keypress setting

    Public UseHideSkypeCallControl As Boolean = False
    ''' <summary>
    ''' A literal default text; it is the only message field here that does not start empty.
    ''' </summary>
    Public SkypeUnlockMessage As String = "* Press A to unlock Kiosk to visitor"


    'emergency list visible
    Public EmergencyListDialog As EmergencyListDialogOptions = EmergencyListDialogOptions.OnlyPrintMail
    Public EmergencyListDialogCountDown As Integer = 5
    ''' <summary>
    ''' Starts as an empty AllowedLocationList instance rather than Nothing, so it can be used at
    ''' once.
    ''' </summary>
    Public EmergencyAllowedLocation As New AllowedLocationList                  'location filter for allow locations which can use emergency module

    'Keypress setting
    Public ActivateStartScreenAtKiosk As Boolean = False

    'Staff Login At Kiosk
    Public ActivateStaffModule As Boolean = False
    Public StaffSignInFromEmployeeNumber As Boolean = False
    Public StaffSignInFromSelectEmployee As Boolean = True
    Public ShowSearchBoxAtKioskStaffModule As Boolean = False
    Public ActivateStaffDetailsAtKiosk As Boolean = False
    Public DoNotShowStaffIconAtKiosk As Boolean = False

    ' Staff login action 
    Public StaffRFIDCOMPort As Integer = 5            ' Staff Verify At RFID Reader


    'user options
    Public ActivateVisitorLoginFunctionAtKiosk As Boolean = True    'BBD-187
    Public ActivateManuallySignOutAtKiosk As Boolean = False
    Public ActivateEmergencyListFunctionAtKiosk As Boolean = True
    Public ActivateChangeLocationAtKiosk As Boolean = False
    Public ChangeLocationAtKioskSetting As New ChangeLocationSetting
    Public EmergencyMapAtKioskSetting As New EmergencyMapSetting

    'Prebook Badge printing at kiosk
    Public IsPrintBadgeIfPrebookVisitorActivateByScanCodeOn As Boolean = False
    Public DoNotPrintBadgeIfPrebookVisitorActivateByScanCodeOn As Boolean = False

    'Courire 
    Public IsShouldLogin As Boolean = False

    'SMS MAi StaffOnly
    Public SMSSend As Boolean = False
    Public SMSSendRem As Boolean = False
    Public MailSend As Boolean = False
    Public MailSendRem As Boolean = False

    ' RFID Card Out 
    Public RCOSettings As New RCOSetting()

    'Sounds On And Off
    Public UsePcSoundforCheckInOut As Boolean = False
    Public LocalSoundType As SoundType = SoundType.SignIn

    'Visit Queue Module ' VL-200
    Public ActivateQueueModule As Boolean = False
    Public ActivateSimpleQueueModule As Boolean = False
    Public DefaultHostIdSimpleQueueVisitor As Integer = 0
    Public DefaultBadgeIDSimpleQueue As String = String.Empty
    Public DefaultBadgeIDCourier As String = String.Empty

    ' Simple Reset Counter 
    Public RestartSimpleQueueCounter As Boolean = True
    ''' <summary>
    ''' Date.Now is evaluated each time an instance is built. Both restart times therefore start at
    ''' the moment of construction, date included, not at a fixed time of day.
    ''' </summary>
    Public RestartSimpleQueueCounterAtTime As Date = Date.Now
    Public RestartSimpleQueueCountloop As Boolean = False
    ''' <summary>
    ''' The queue counter's end value defaults to 999, paired with RestartSimpleQueueCountloop,
    ''' which starts off.
    ''' </summary>
    Public RestartSimpleQueueCountEnd As Integer = 999
    Public RestartSimpleQueueCounterLoopendAtTime As Date = Date.Now

    Public ActivateVisitQueueModule As Boolean = False
    Public ActivateWebSiteKiosk As Boolean = False

    'Simple Queue Address 
    Public WebSiteKioskAddress As String = [String].Empty
    Public VisitQueueAddress As String = [String].Empty

    ' Allow Check In After Visit Time 
    Public AllowPrebookVisitorHrsAfterVisittime As Integer = 0
    Public AllowPrebookVisitorMinAfterVisittime As Integer = 30

    ' Get Pincode Code Button module
    Public ActivateGetPinCodeSecurityModule As Boolean = False
    Public ActivateCourierSecurityModule As Boolean = False
    Public ActivateCourierPinCodeSecurityModule As Boolean = False
    Public DefaultHostIdCourierVisitor As Integer = 0

    'Kiosk numeric keyboards Settings
    Public DefaultNumericKeyboardAtKiosk As Boolean = False

    Public ActivateCovidPassCheckAtKiosk As Boolean = False
    Public CovisPassPageBackColor As Integer = Color.Gray.ToArgb

    ' Set Qr Code Guid Icon
    Public ActivateQrCodeGuidIconatKiosk As Boolean = False
    Public QrCodeGuidPageBackColor As Integer = Color.Gray.ToArgb
    Public QrCodeGuidPageCloseTime As Integer = 5

    ' Visit Queue List At Kiosk/Web Kiosk
    Public VisitQueueListSettings As New VisitQueueListSettings()
    Public VisitQueuePageBackColor As Integer = Color.Gray.ToArgb
    Public WebSiteKioskPageBackColor As Integer = Color.Gray.ToArgb
    Public VisitQueuePin As String = [String].Empty

    Public ActivateControlForPrebookLogin As Boolean = True
    Public NumberSignForSearch As Integer = 2

    Public courieruserdefinefeilddisplay As New CourierUserDefineFeild

#Region "BBD-15 Open close queue functionality at kiosk"
    ''' <summary>
    ''' The list starts empty, so code that reads it must allow for zero entries.
    ''' </summary>
    Public OpenCloseQueueSettings As New List(Of OpenCloseQueueSetting)

    ''' <summary>
    ''' There is one message string per language suffix (Eng through Itl), all starting empty.
    ''' Adding a language means adding another field here.
    ''' </summary>
    Public OpenCloseQueueMessageEng As String = [String].Empty
    Public OpenCloseQueueMessageAus As String = [String].Empty
    Public OpenCloseQueueMessageSwe As String = [String].Empty
    Public OpenCloseQueueMessageNor As String = [String].Empty
    Public OpenCloseQueueMessageDen As String = [String].Empty
    Public OpenCloseQueueMessageGer As String = [String].Empty
    Public OpenCloseQueueMessagePol As String = [String].Empty
    Public OpenCloseQueueMessageFin As String = [String].Empty
    Public OpenCloseQueueMessageLat As String = [String].Empty
    Public OpenCloseQueueMessageEst As String = [String].Empty
    Public OpenCloseQueueMessageItl As String = [String].Empty

#End Region

#Region "BBD-53 Trio for software connection"
    Public TRIOConnectionsetting As New TrioConnectionSetting
#End Region

    Public Hidevisitoratwebscreen As Boolean = False

End Class



''' <summary>
''' One selectable print-out choice, pairing an index with the text shown for it.
''' </summary>
Public Class PrintOutOption
    Public OptinIndex As Integer = 0
    Public OptionName As String = String.Empty


    Public IsPrintOutOpionHasValue As Boolean = True

    ''' <summary>
    ''' Returning OptionName means list and combo controls that render items through ToString show
    ''' the name, and an unset name shows as blank.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return OptionName
    End Function
End Class

''' <summary>
''' Groups the remember-last-choice flags with separate last-used badge IDs for sign-in, confirm
''' print, prebooked print and the simple queue. Each ID starts empty and is independent of the
''' others.
''' </summary>
Public Class RemeberLastOption
    Public UseContactInfo As Boolean = True
    Public UsePrintoutOptionVisible As Boolean = True
    Public UseRemeberLastOptionSignIn As Boolean = True
    Public LastUsedBadgeID As String = String.Empty


    Public PrebookUseContactInfo As Boolean = True
    Public IsViewTodaysPrebooked As Boolean = True

    ''' <summary>
    ''' The confirm-print pair mirrors UsePrintoutOptionVisible and UseRemeberLastOptionSignIn
    ''' above, but for the confirm-print flow.
    ''' </summary>
    Public ConfirmPrintUsePrintoutOptionVisible As Boolean = True
    Public UseRemeberLastOptionConfirmPrintBadge As Boolean = True
    Public ConfirmPrintLastUsedBadgeID As String = String.Empty

    Public PrebookedPrintLastUsedBadgeID As String = String.Empty

    Public IsViewPrebookedVisit As Boolean = True
    Public IsViewPreRegisteredVisit As Boolean = False
    Public LastUsedSimpleQueueBadgeID As String = String.Empty

End Class

''' <summary>
''' Each visitor field has a show flag, and a matching IsMandatory flag further down. Every flag
''' starts False.
''' </summary>
Public Class CourierUserDefineFeild
    Public VisitorIDNumber As Boolean = False
    Public VisitorTelephone As Boolean = False
    Public VisitorCellPhone As Boolean = False
    Public VisitorEmail As Boolean = False
    Public VisitorDescription As Boolean = False
    Public VisitorDepartment As Boolean = False
    Public VisitorLocation As Boolean = False
    Public VisitorCitizenship As Boolean = False
    Public VisitorCarRegistrationNo As Boolean = False
    Public VisitorCompany As Boolean = False


    ''' <summary>
    ''' Nothing in this class links an IsMandatory flag to its show flag, so a field can be marked
    ''' mandatory while hidden.
    ''' </summary>
    Public VisitorIDNumberIsMandatory As Boolean = False
    Public VisitorTelephoneIsMandatory As Boolean = False
    Public VisitorCellPhoneIsMandatory As Boolean = False
    Public VisitorEmailIsMandatory As Boolean = False
    Public VisitorDescriptionIsMandatory As Boolean = False
    Public VisitorDepartmentIsMandatory As Boolean = False
    Public VisitorLocationIsMandatory As Boolean = False
    Public VisitorCitizenshipIsMandatory As Boolean = False
    Public VisitorCarRegistrationNoIsMandatory As Boolean = False
    Public VisitorCompanyIsMandatory As Boolean = False
End Class
