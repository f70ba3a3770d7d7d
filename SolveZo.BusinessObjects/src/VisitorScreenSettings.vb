' Holds the kiosk's per-language screen text, plus a few small settings classes that carry plain
' values. VisitorScreenLanguageSettings owns a list of VisitorLanguage entries, and each entry
' maps element ID strings to display text in a SerializableHashtable. The ElemId_ constants are
' the keys, and GetHeaderFieldsElementIds gathers them into one list. The flag image is excluded
' from XML, so it comes back as Nothing after loading; Clone restores it for languages whose ID is
' one of the LANGID_ constants. Cloning copies the list and each language's element table, so
' edits to a copy's text do not reach the source.
Imports System.Collections.Generic
Imports System.Xml.Serialization
Imports System.Drawing

''' <summary>
''' Contains the visitor screen language settings
''' </summary>
Partial Public Class VisitorScreenLanguageSettings


    ''' <summary>
    ''' These strings are compared with VisitorLanguage.ID in Clone to choose a bundled flag image.
    ''' The values are distinct, so at most one branch there can match a given language. A language
    ''' that keeps the default ID from UniqueID.NewID matches none of them and gets no flag.
    ''' </summary>
    Public Const LANGID_SWE As String = "_language_id_swe"
    Public Const LANGID_ENG As String = "_language_id_eng"
    Public Const LANGID_NO As String = "_language_id_no"
    Public Const LANGID_DEN As String = "_language_id_den"
    Public Const LANGID_GER As String = "_language_id_ger"
    Public Const LANGID_AUS As String = "_language_id_aus"
    Public Const LANGID_POL As String = "_language_id_pol"
    Public Const LANGID_FIN As String = "_language_id_fin"
    Public Const LANGID_LAT As String = "_language_id_lat"
    Public Const LANGID_EST As String = "_language_id_est"
    Public Const LANGID_ITL As String = "_language_id_itl"
    ''' <summary>
    ''' The list of languages
    ''' </summary>
    Public LanguageList As List(Of VisitorLanguage)

    ''' <summary>
    ''' Returns a copy whose language list and element tables are separate from this instance.
    ''' LanguageList must not be Nothing, because both For Each loops read it directly. Before
    ''' copying, any language with no flag gets one chosen by its ID. For example, an entry with ID
    ''' LANGID_NO and LanguageFlag Nothing receives flag_no.
    ''' </summary>
    Public Function Clone() As VisitorScreenLanguageSettings
        ' MemberwiseClone is shallow, so at this point the copy would still share LanguageList
        ' with the source. The next line replaces that list, and only the list, for exactly this
        ' reason.
        Dim settings As VisitorScreenLanguageSettings = CType(Me.MemberwiseClone, VisitorScreenLanguageSettings)
        ' A new list is required here: adding the clones to the shared list would also grow the
        ' source's list while the loop below is reading it.
        settings.LanguageList = New List(Of VisitorLanguage)
        For Each lang In Me.LanguageList
            ' The flag is written into the source's own entries, not into the copies. The copies
            ' made in the next loop carry the same Image reference, so after Clone both sides hold
            ' the flag.
            If lang.LanguageFlag Is Nothing Then
                If lang.ID = LANGID_SWE Then lang.LanguageFlag = My.Resources.flag_swe
                If lang.ID = LANGID_ENG Then lang.LanguageFlag = My.Resources.flag_gbr
                If lang.ID = LANGID_NO Then lang.LanguageFlag = My.Resources.flag_no
                If lang.ID = LANGID_DEN Then lang.LanguageFlag = My.Resources.flag_dk
                If lang.ID = LANGID_GER Then lang.LanguageFlag = My.Resources.flag_ge
                If lang.ID = LANGID_AUS Then lang.LanguageFlag = My.Resources.flag_aus
                If lang.ID = LANGID_POL Then lang.LanguageFlag = My.Resources.flag_pol
                If lang.ID = LANGID_FIN Then lang.LanguageFlag = My.Resources.flag_fin
                If lang.ID = LANGID_LAT Then lang.LanguageFlag = My.Resources.flag_lat
                If lang.ID = LANGID_EST Then lang.LanguageFlag = My.Resources.flag_est
                If lang.ID = LANGID_ITL Then lang.LanguageFlag = My.Resources.flag_itl
            End If
        Next
        ' Each entry is deep-copied through VisitorLanguage.Clone, so the copy's element tables
        ' can be changed on their own. The list order is kept.
        For Each lang In Me.LanguageList
            settings.LanguageList.Add(lang.Clone)
        Next
        Return settings
    End Function

''' <summary>
''' Returns the language having the search languageName or nothing if not found
''' </summary>
Public Function FindLanguage(ByVal langDisplayName As String) As VisitorLanguage
' Linear scan comparing display names with VB string equality. If several languages share a
' display name, the first one in list order is returned. An empty list falls through to Nothing.
For Each lang In LanguageList
If lang.LanguageDisplayName = langDisplayName Then
	Return lang
End If
Next
' Callers must check for Nothing; this is the result both for a name that is not found and for an
' empty list.
Return Nothing
End Function
End Class


''' <summary>
''' One visitor screen language settings
''' </summary>
Public Class VisitorLanguage
''' <summary>
''' The flag image
''' </summary>
<XmlIgnore()> _
Public LanguageFlag As Image
''' <summary>
''' The unique id
''' </summary>
Public ID As String = UniqueID.NewID
''' <summary>
''' The language display name
''' </summary>
Public LanguageDisplayName As String = String.Empty
''' <summary>
''' Maps element ID strings (the ElemId_ constants, or a list value's ID) to the text shown for this
''' language. Clone rebuilds this table instead of sharing it.
''' </summary>
Public LanguageElements As New SerializableHashtable
''' <summary>
''' Turn on/off this Language in Visitor Screen
''' </summary>
Public IsActive As Boolean = True
''' <summary>
''' Flag for the language items that should be show at kiosk visitor screen
''' </summary>
Public IsVisibleAtKiosk As Boolean = True

''' <summary>
''' Flag for the language items that should be show at web prebook screen
''' </summary>
Public IsVisibleAtWebPrebook As Boolean = True

''' <summary>
''' Get All Element Ids by placement at Screen either Header field or Body
''' </summary>
Public Shared Function GetHeaderFieldsElementIds() As List(Of String)
' Builds a new list on every call, so callers may change the result freely. The order is the order
' of the Add calls below. Code is the one constant here without the ElemId_ prefix, and it is
' included like the rest.
Dim lst As New List(Of String)
lst.Add(ElemId_Host)
lst.Add(ElemId_LoginButton)
lst.Add(ElemId_LogoutButton)
lst.Add(ElemId_ClearformButton)
lst.Add(ElemId_LoginMultipleCheck)
lst.Add(ElemId_WebCamInfo)
lst.Add(ElemId_VisitorCompany)
lst.Add(ElemId_VisitorName)
lst.Add(ElemId_NextButton)
lst.Add(ElemId_StartButton)
lst.Add(ElemId_PreviousButton)
lst.Add(ElemId_FinishButton)
lst.Add(ElemId_PrebookedVisitors)
lst.Add(ElemId_NewVisitorCbItem)
        lst.Add(ElemId_QuestionNumberText)
lst.Add(ElemId_NewVisitorCbItemChooseName)
lst.Add(ElemId_Emergency)
lst.Add(ElemId_PrintingVisitorBadgeDialogText)
lst.Add(ElemId_PrintingParkingBadgeDialogText)
lst.Add(ElemId_HostImageSuggestionText)
lst.Add(ElemId_VisitorNotAllowedDialogText)
lst.Add(ElemId_VisitorIDNumber)
lst.Add(ElemId_VisitorTelephone)
lst.Add(ElemId_VisitorCellPhone)
lst.Add(ElemId_VisitorEmailID)
lst.Add(ElemId_VisitorDescription)
lst.Add(ElemId_VisitorDepartment)
lst.Add(ElemId_VisitorLocation)
lst.Add(ElemId_VisitorCitizenship)
lst.Add(ElemId_VisitorCarRegistrationNo)
lst.Add(ElemId_VisitorIDNumberExist)
lst.Add(ElemId_VisitorIDNumberEnterOrScan)
lst.Add(ElemId_VisitorIDNumberNotFound)
lst.Add(ElemId_FingerScanPromptDialogHeaderText)
lst.Add(ElemId_FingerScanPromptDialogInfoText)
lst.Add(ElemId_FingerScanPromptDialogCloseText)
lst.Add(ElemId_FailureTextFingerScanningPromptText)
lst.Add(ElemId_FailLogonWithoutScanFingerPromptText)
lst.Add(ElemId_ClickHereToCloseNowText)
lst.Add(ElemId_FingerScanActivactionInfoText)
        lst.Add(ElemId_AlreadyScannedIDCardDialogText)
        lst.Add(ElemId_RFIDRegisterCardInfo)
        lst.Add(ElemId_RFIDRegisterCardInfoStatus)
lst.Add(ElemId_SignHere)
lst.Add(ElemId_SignClear)
lst.Add(ElemId_SignCancel)
lst.Add(ElemId_SignNext)
lst.Add(ElemId_SignInfoText)
lst.Add(ElemId_EmployeeNo)
lst.Add(ElemId_CheckIn)
lst.Add(ElemId_CheckOut)
lst.Add(ElemId_DetailsButton)
lst.Add(ElemId_StaffPressNameToSignIn)
lst.Add(ElemId_StaffListSearch)
lst.Add(ElemId_StaffCheckInOut)
lst.Add(ElemId_StaffMyLogsHistory)
lst.Add(ElemId_StaffAttendanceList)
lst.Add(ElemId_StaffMyDetails)
lst.Add(ElemId_EmergencyListActivation)
lst.Add(ElemId_EmergencyListExit)
lst.Add(ElemId_EmergencyListPrintACopy)
lst.Add(Code)
lst.Add(ElemId_StaffButton)
lst.Add(ElemId_VisitorButton)
lst.Add(ElemId_QueueButton)
        lst.Add(ElemId_QueueButtonsmall)
lst.Add(ElemId_CallButton)
lst.Add(ElemId_BackButton)
lst.Add(ElemId_ManuallyCheckoutEnterFirstAndLastName)
lst.Add(ElemId_ShowMessageForDoNotLoginVisitorIfPrebookedBadgeIsPrinted)
lst.Add(ElemId_CloseButton)
lst.Add(ElemId_AgreeButton)
lst.Add(ElemId_DisagreeButton)
lst.Add(ElemId_EmailForGDPRText)
lst.Add(ElemId_HelpTextLabel)
lst.Add(ElemId_SolveZoText)
        lst.Add(ElemId_EasyVisitText)
        lst.Add(ElemId_ConnectVisitText)

'Web Cam 
lst.Add(ElemId_WebCamHeaderTextLabel)
        lst.Add(ElemId_WebCamCaptureTextLabel)
lst.Add(ElemId_WebCamConfirmTextLabel)
lst.Add(ElemId_WebCamRetakeButton)
        lst.Add(ElemId_WebCamNextButton)

        'Visit Queue
        lst.Add(ElemId_GetTicketHereLabel)
        lst.Add(ElemId_VisitorYouAreNotLoggedIn)

        'RCO Card Activation
        lst.Add(ElemId_VisitorRCOCardActivation)
        lst.Add(ElemId_VisitorRCOCardActivationInfo)
        lst.Add(ElemId_VisitorRCOCardValidation)
        lst.Add(ElemId_VisitorRCOCardActivationInProcess)

        'help message
        lst.Add(ElemId_HelpMessage)
        lst.Add(ElemId_HelpButton)
        lst.Add(ElemId_HelpMessageAskForAssistance)
        lst.Add(ElemId_HelpMessageYourMobileNumber)
        lst.Add(ElemId_SendHelpMessage)

        'GDRP btn text
        lst.Add(ElemId_GDPRButtonText)

        'pin code for visitor at kiosk and  one button should be visible at web prebook screen
        lst.Add(ElemId_GetPinCodeButton)

        'pin code visitor scan pass at kiosk
        lst.Add(ElemId_PinSignInfoTextHeader)
        lst.Add(ElemId_PinSignInInfoText)
        lst.Add(ElemId_PinSignInValidation)
        lst.Add(ElemId_PinSignINOK)
        lst.Add(ElemId_PinSignINCancel)
        lst.Add(ElemId_PinSignInButton)

        'Note: Visitorid change into CourierId But Element ID will same as visitor Screen
        lst.Add(ElemId_CourierButton)

        'cov pass (Vaccination)
        lst.Add(ElemId_CovidPassHeaderlblText)
        lst.Add(ElemId_CovidPassScanQrButtonText)
        lst.Add(ElemId_CovidPassNotelblText)
        lst.Add(ElemId_CovidPassleftInfolblText)
        lst.Add(ElemId_CovidPassrightInfolblText)
        lst.Add(ElemId_CovidPassRequestScanQRCodelblText)
        lst.Add(ElemId_CovidPassContinueButtonText)
        lst.Add(ElemId_CovidPassInvalidlblHeaderText)
        lst.Add(ElemId_CovidPassInvalidlblMessageText)
        lst.Add(ElemId_CovidPassValidlblHeaderText)
        lst.Add(ElemId_CovidPassValidlblMessageText)

        'register visit
        lst.Add(ElemId_GetPinSignInLnk)
        lst.Add(ElemId_QrCodeGuideButton)
        lst.Add(ElemId_QrCodeGuideNote)
        lst.Add(ElemId_QrCodeGuideHeaderText)
        lst.Add(ElemId_VisitQueueHeaderText)
        lst.Add(ElemId_VisitQueueTicketButton)

        'visitor id number not valid
        lst.Add(ElemId_VisitorIDNumberInvalid)
        lst.Add(ElemId_CloudSyncStatus)

        ' The courier constants are separate keys whose values differ from the matching visitor
        ' ones; for example, Courier Name is not VisitorName. A courier label therefore has its
        ' own text and does not fall back to the visitor text.
        lst.Add(ElemId_CourierName)
        lst.Add(ElemId_Couriercompany)
        lst.Add(ElemId_Courieridnumber)
        lst.Add(ElemId_Couriertelephone)
        lst.Add(ElemId_Couriercellphone)
        lst.Add(ElemId_Courieremail)
        lst.Add(ElemId_Courierdescription)
        lst.Add(ElemId_Courierdrepartment)
        lst.Add(ElemId_Courierlocation)
        lst.Add(ElemId_Couriercitizenship)
        lst.Add(ElemId_Couriercarregistrationno)

        lst.Add(ElemId_CourierLoginButton)
lst.Add(ElemId_courierGetPinCodeButton)
lst.Add(ElemId_WebBrowserButton)
lst.Add(ElemId_RegisterNewVisitButton)
lst.Add(ElemId_RegisterNewVisittext)
lst.Add(ElemId_LoginWithLogoHeader)

Return lst
End Function


''' <summary>
''' Each constant's value is the key under which a language stores its text. Changing a value after
''' data has been saved means GetElementValue no longer finds the text stored under the old string.
''' </summary>
Public Const ElemId_VisitorName As String = "VisitorName"
Public Const ElemId_VisitorCompany As String = "VisitorCompany"
Public Const ElemId_Host As String = "Host"
Public Const ElemId_LoginMultipleCheck As String = "LoginMultipleCheck"
Public Const ElemId_LoginButton As String = "LoginButton"
Public Const ElemId_LogoutButton As String = "LogoutButton"
Public Const ElemId_ClearformButton As String = "ClearformButton"
''' <summary>
''' The header caption for the photo taken 
''' </summary>
Public Const ElemId_WebCamInfo As String = "WebCamInfo"
Public Const ElemId_PreviousButton As String = "PreviousButton"
Public Const ElemId_NextButton As String = "NextButton"
    Public Const ElemId_FinishButton As String = "FinishButton"
    Public Const ElemId_StartButton As String = "StartButton"
    ''' <summary>
    ''' Some keys are whole phrases rather than identifiers, like this one with its trailing colon.
    ''' The phrase is still only the key, and the text shown comes from LanguageElements.
    ''' </summary>
    Public Const ElemId_QuestionNumberText As String = "Question Number :"
    'CB Item, it is not exposed anywhere in langague tool. User can edit it directly
    Public Const ElemId_PrebookedVisitors As String = "PrebookedVisitors"
    'CB Item it is not exposed anywhere in langague tool. User can edit it directly
    Public Const ElemId_NewVisitorCbItem As String = "NewVisitorCbItem"
    Public Const ElemId_NewVisitorCbItemChooseName As String = "NewVisitorCbItemChooseName"
    Public Const ElemId_Emergency As String = "Emergency"
    Public Const ElemId_PrintingVisitorBadgeDialogText As String = "PrintingBadgeDialogText"
    Public Const ElemId_PrintingParkingBadgeDialogText As String = "PrintingParkingBadgeDialogText"
    Public Const ElemId_HostImageSuggestionText As String = "HostImageSuggestionText"
    Public Const ElemId_VisitorNotAllowedDialogText As String = "VisitorNotAllowedDialogText"
    ''' <summary>
    ''' A sentence used as a key, grouped in the list under the visit-queue comment.
    ''' </summary>
    Public Const ElemId_VisitorYouAreNotLoggedIn As String = "You are not logged in!"
    Public Const ElemId_VisitorIDNumber As String = "VisitorIDNumber"
    Public Const ElemId_VisitorTelephone As String = "VisitorTelephone"
    Public Const ElemId_VisitorCellPhone As String = "VisitorCellPhone"
    Public Const ElemId_VisitorEmailID As String = "VisitorEmailID"
    Public Const ElemId_VisitorDescription As String = "VisitorDescription"
    Public Const ElemId_VisitorDepartment As String = "VisitorDepartment"
    Public Const ElemId_VisitorLocation As String = "VisitorLocation"
    Public Const ElemId_VisitorCitizenship As String = "VisitorCitizenship"
    Public Const ElemId_VisitorCarRegistrationNo As String = "VisitorCarRegistrationNo"
    Public Const ElemId_VisitorIDNumberExist As String = "VisitorIDNumberExist"
    Public Const ElemId_VisitorIDNumberEnterOrScan As String = "VisitorIDNumberEnterOrScan"
    Public Const ElemId_VisitorIDNumberNotFound As String = "VisitorIDNumberNotFound"
    ''' <summary>
    ''' The text to show in the custom dialog when the finger scanning is about to start
    ''' </summary>
    Public Const ElemId_FingerScanPromptDialogHeaderText As String = "FingerScanPromptDialogHeaderText"
    Public Const ElemId_FingerScanPromptDialogInfoText As String = "FingerScanPromptDialogInfoText"
    Public Const ElemId_FingerScanPromptDialogCloseText As String = "FingerScanPromptDialogCloseText"
    Public Const ElemId_FailureTextFingerScanningPromptText As String = "FailureTextFingerScanningPromptText"
    Public Const ElemId_FailLogonWithoutScanFingerPromptText As String = "FailLogonWithoutScanFingerPromptText"
    Public Const ElemId_ClickHereToCloseNowText As String = "ClickHereToCloseNowText"
    Public Const ElemId_GetTicketHereLabel As String = "Get ticket here!"
    ''' <summary>
    ''' showing Fingure Icon on visitor screen is active/inactive
    ''' </summary>
    Public Const ElemId_FingerScanActivactionInfoText As String = "FingerScanActivactionText"
    Public Const ElemId_AlreadyScannedIDCardDialogText As String = "AlreadyScannedIDNumberDialogText"
    Public Const ElemId_RFIDRegisterCardInfo As String = "RFIDRegisterCardInfo"
    Public Const ElemId_RFIDRegisterCardInfoStatus As String = "RFIDRegisterCardInfoStatus"
    Public Const ElemId_SignHere As String = "SignHere"
    Public Const ElemId_SignClear As String = "SignClear"
    Public Const ElemId_SignCancel As String = "SignCancel"
    Public Const ElemId_SignNext As String = "SignNext"
    Public Const ElemId_SignInfoText As String = "SignInfoText"

    Public Const ElemId_EmployeeNo As String = "EmployeeNo"
    Public Const ElemId_CheckIn As String = "CheckIn"
    Public Const ElemId_CheckOut As String = "CheckOut"
    ''' <summary>
    ''' Unlike most keys, this value repeats the ElemId_ prefix inside the string. Code that builds
    ''' keys by string rules must use the constant, not a derived name.
    ''' </summary>
    Public Const ElemId_DetailsButton As String = "ElemId_DetailsButton"
    Public Const ElemId_StaffPressNameToSignIn As String = "StaffPressNameToSignIn"
    Public Const ElemId_StaffListSearch As String = "StaffListSearch"
    Public Const ElemId_StaffCheckInOut As String = "StaffCheckInOut"
    Public Const ElemId_StaffMyLogsHistory As String = "StaffMyLogsHistory"
    Public Const ElemId_StaffAttendanceList As String = "StaffAttendanceList"
    Public Const ElemId_StaffMyDetails As String = "StaffMyDetails"
    Public Const ElemId_EmergencyListExit As String = "EmergencyListExit"
    Public Const ElemId_EmergencyListPrintACopy As String = "EmergencyListPrintACopy"
    Public Const ElemId_EmergencyListActivation As String = "EmergencyListActivation"
    Public Const Code As String = "Code"
    Public Const ElemId_StaffButton As String = "ElemId_StaffButton"
    Public Const ElemId_VisitorButton As String = "ElemId_VisitorButton"
    Public Const ElemId_CallButton As String = "ElemId_CallButton"
    Public Const ElemId_BackButton As String = "BackButton"
    Public Const ElemId_QueueButton As String = "QueueButton"
    Public Const ElemId_QueueButtonsmall As String = "QueueButtonSmall"
    Public Const ElemId_SolveZoText As String = "SolveZo"
    Public Const ElemId_EasyVisitText As String = "EasyVisit"
    Public Const ElemId_ConnectVisitText As String = "ConnectVisit"
Public Const ElemId_VisitMeText As String = "VisitMe"
''' <summary>
    ''' For showing Enter first and last name message visible at front screen
    ''' </summary>
    Public Const ElemId_ManuallyCheckoutEnterFirstAndLastName As String = "ElemId_ManuallyCheckoutEnterFirstAndLastName"
    ''' <summary>
    ''' Shows or hides the message saying 'VisitorNotLoggedAtKioskTextBoxTextSuccess'(“Visitor X You are not logged in Please press ok to login again” )  
    ''' when the system is not anymore prebooked or has a printed badge for today. just for that company
    ''' </summary>
    Public Const ElemId_ShowMessageForDoNotLoginVisitorIfPrebookedBadgeIsPrinted As String = "ShowMessageForDoNotLoginVisitorIfPrebookedBadgeIsPrinted"
    Public Const ElemId_CloseButton As String = "CloseButton"
    Public Const ElemId_AgreeButton As String = "AgreeButton"
    Public Const ElemId_DisagreeButton As String = "DisagreeButton"
    Public Const ElemId_EmailForGDPRText As String = "EmailForGDPRText"
    Public Const ElemId_HelpTextLabel As String = "HelpTextLabel"
    Public Const ElemId_WebCamHeaderTextLabel As String = "WebCamHeaderTextLable"
    Public Const ElemId_WebCamConfirmTextLabel As String = "WebCamConfirmationTextLable"
    Public Const ElemId_WebCamCaptureTextLabel As String = "WebCamPhotoTakenInSecTextLable"
    Public Const ElemId_WebCamRetakeButton As String = "WebCamRetakeButton"
    Public Const ElemId_WebCamNextButton As String = "WebCamNextButton"
    Public Const ElemId_VisitorRCOCardActivation As String = "Card activation"
    Public Const ElemId_VisitorRCOCardActivationInfo As String = "Activate your pass card in RFID reader To the right. Wait for green light before remove card."
    Public Const ElemId_VisitorRCOCardValidation As String = "Please try again !"
    Public Const ElemId_VisitorRCOCardActivationInProcess As String = "Card activation is in process"
    Public Const ElemId_HelpMessage As String = "HelpMessage"
    Public Const ElemId_HelpButton As String = "HelpButton"
    Public Const ElemId_HelpMessageAskForAssistance As String = "Ask for assistance, click here"
    Public Const ElemId_HelpMessageYourMobileNumber As String = "Your mobile number"
    Public Const ElemId_SendHelpMessage As String = "Send"
    Public Const ElemId_GDPRButtonText As String = "GDPRButton"
    ''' <summary>
    ''' Get pin code for visitor at  Kioskscreen
    ''' </summary>
    Public Const ElemId_GetPinCodeButton As String = "Get Pin Code"
    Public Const ElemId_PinSignInfoTextHeader As String = "Enter PIN Code"
    Public Const ElemId_PinSignInInfoText As String = "Please enter the PIN code needed in order to signin."
    Public Const ElemId_PinSignInValidation As String = "* PIN code is wrong!"
    Public Const ElemId_PinSignINOK As String = "OK"
    Public Const ElemId_PinSignINCancel As String = "Cancel"
    Public Const ElemId_PinSignInButton As String = "SignIn"
    Public Const ElemId_CourierButton As String = "Courier"
    Public Const ElemId_GetPinSignInLnk As String = "Register visit"
    Public Const ElemId_CovidPassHeaderlblText As String = "Digital Covid cert checker"
    Public Const ElemId_CovidPassScanQrButtonText As String = "Scan QR Code"
    Public Const ElemId_CovidPassNotelblText As String = "Click 'Scan QR Code' to verify an EU Digital COVID Certificate"
    Public Const ElemId_CovidPassleftInfolblText As String = "We use the barcode scanner close to terminal to read the QR code of your COVID pass"
    Public Const ElemId_CovidPassrightInfolblText As String = "We do not store or retain personal data when a certificate is verified."
    Public Const ElemId_CovidPassRequestScanQRCodelblText As String = "Please scan QR"
    ''' <summary>
    ''' The value contains a composite-format placeholder, but as a key it is only matched as a
    ''' whole string. Any formatting is up to whatever text is stored under it.
    ''' </summary>
    Public Const ElemId_CovidPassContinueButtonText As String = "Click to continue ({0})"
    Public Const ElemId_CovidPassInvalidlblHeaderText As String = "Invalid"
    Public Const ElemId_CovidPassInvalidlblMessageText As String = "This QR code is invalid. Please try to scan another one."
    Public Const ElemId_CovidPassValidlblHeaderText As String = "Valid"
    Public Const ElemId_CovidPassValidlblMessageText As String = "Vaccinated({0}/2)"
    Public Const ElemId_QrCodeGuideButton As String = "In/Out with QR"
    Public Const ElemId_QrCodeGuideNote As String = "Show your QR or Barcode in the kiosk scanner, see picture. You will here a bip and a sign at screen for signing in or out from system."
    Public Const ElemId_QrCodeGuideHeaderText As String = "Check In/Out with code"
    Public Const ElemId_VisitQueueHeaderText As String = "What are you interested in?"
    Public Const ElemId_VisitQueueTicketButton As String = "Ticket Kiosk"
    Public Const ElemId_VisitorIDNumberInvalid As String = "Invalid ID number"
    Public Const ElemId_CloudSyncStatus As String = "Mobile cloud sync is not running, check pc PCNAME"
    Public Const ElemId_CourierName As String = "Courier Name"
    Public Const ElemId_Couriercompany As String = "Courier  Company"
    Public Const ElemId_Courieridnumber As String = "Courier ID Number"
    Public Const ElemId_Couriertelephone As String = "Courier TelePhone"
    Public Const ElemId_Couriercellphone As String = "Courier CellPhone"
    Public Const ElemId_Courieremail As String = "Courier Email"
    Public Const ElemId_Courierdescription As String = "Courier Description"
    Public Const ElemId_Courierdrepartment As String = "Courier Department"
    Public Const ElemId_Courierlocation As String = "Courier Location"
    Public Const ElemId_Couriercitizenship As String = "Courier Citizenship"


    Public Const ElemId_Couriercarregistrationno As String = "Courier Car Registration No"
    Public Const ElemId_CourierLoginButton As String = "Courier Login"
Public Const ElemId_courierGetPinCodeButton As String = "Courier PIN Code"
    ''' <summary>
    ''' Web browser button
    ''' </summary>
    Public Const ElemId_WebBrowserButton As String = "Web Browser"
    ''' <summary>
    ''' web char prebook screen
    ''' </summary>
    Public Const ElemId_RegisterNewVisitButton As String = "Register New Visit"
    ''' <summary>
    ''' web char prebook screen
    ''' </summary>
    Public Const ElemId_RegisterNewVisittext As String = "No match,register new visit?"
Public Const ElemId_LoginWithLogoHeader As String = "Click at the company logo that you want to visit!"

''' <summary>
''' Lets a UserDefinedListValue be looked up by its ID in the same table as the ElemId_ keys. List
''' values and screen elements therefore share one key space.
''' </summary>
Public Function GetElementValue(ByVal listValue As UserDefinedListValue) As String
Return GetElementValue(listValue.ID)
End Function
''' <summary>
''' Looks up text by key, handing the empty string to the table's GetValue as the second argument.
''' An Integer argument binds to the positional overload below instead. A key must be passed as a
''' String to reach this overload.
''' </summary>
Public Function GetElementValue(ByVal id As String) As String
Return Me.LanguageElements.GetValue(id, "")

End Function

''' <summary>
''' Positional access to the table. GetElementID(i) and GetElementValue(i) give the key and the text
''' of the same entry. For example, index 0 gives both parts of the first entry. The index must lie
''' within the table's entry range.
''' </summary>
Public Function GetElementID(ByVal index As Integer) As String
Return Me.LanguageElements(index).Key
End Function

''' <summary>
''' Overload resolution is by static type: GetElementValue(3) reads the fourth entry, while
''' GetElementValue("3") looks up the key "3".
''' </summary>
Public Function GetElementValue(ByVal index As Integer) As String
Return Me.LanguageElements(index).Value

End Function


''' <summary>
''' The single write path for element text; Clone also uses it to refill the new table.
''' </summary>
Public Sub SetElementValue(ByVal id As String, ByVal value As String)
Me.LanguageElements.SetValue(id, value)
End Sub
''' <summary>
''' Removes every key from this language only. Other languages, including clones, keep their own
''' tables.
''' </summary>
Public Sub ClearElements()
Me.LanguageElements.Clear()
End Sub

''' <summary>
''' Returns a copy whose element table is separate from this one. The flag Image is shared, not
''' copied.
''' </summary>
Public Function Clone() As VisitorLanguage
' The shallow copy keeps ID, display name, the flags and the IsActive/visibility switches. It also
' keeps the LanguageFlag reference, so both objects point at one Image.
Dim l As VisitorLanguage = CType(Me.MemberwiseClone, VisitorLanguage)
' Without a new table the copy would share LanguageElements with the source. Then SetElementValue
' on either object would change both.
l.LanguageElements = New SerializableHashtable
' Copies entries one by one in the source's enumeration order. Entries are written through
' SetElementValue, so keys and values end up in the copy the same way ordinary writes put them
' there.
For Each l2 As SerializableHashtableEntry In LanguageElements
l.SetElementValue(l2.Key, l2.Value)
Next
Return l
End Function
End Class

''' <summary>
''' Pairs a numeric module Id with its name; defaults are 0 and the empty string.
''' </summary>
Public Class LogonMsgSettingAtKioskModule
Public Id As Integer = 0
Public ModuleName As String = ""
End Class

''' <summary>
''' A class containing visitor screen settings
''' </summary>
Public Class VisitorScreenSettings
''' <summary>
''' The password to type when the X button is clicked on the visitor screen, for closing the program.
''' </summary>
Public ClosePassword As String = String.Empty
''' <summary>
''' The Screen will be cleared after this period of time of not pressing any button
''' </summary>
Public ClearScreenTimeoutSeconds As Long = 120

End Class

''' <summary>
''' Kiosk login message settings for one module, kept as one text field per language instead of a
''' keyed table. The suffixes follow the eleven LANGID_ language codes. Adding a language means
''' adding both a constant and a field here.
''' </summary>
Public Class LoginMsgAtKioskSetting
    Public ModuleName As String = ""
    Public ModuleId As Int32 = 0
    ''' <summary>
    ''' The body colour defaults to white. It is held in XmlSerializableColor rather than a bare
    ''' System.Drawing.Color.
    ''' </summary>
    Public LoginMsgAtKioskBodyColor As New XmlSerializableColor(Color.White)
    ''' <summary>
    ''' The messages start as empty strings, not Nothing, so a language left unset reads as blank
    ''' text.
    ''' </summary>
    Public MsgTextAtKioskEng As String = String.Empty
    Public MsgTextAtKioskAus As String = String.Empty
    Public MsgTextAtKioskSwe As String = String.Empty
    Public MsgTextAtKioskNor As String = String.Empty
    Public MsgTextAtKioskDen As String = String.Empty
    Public MsgTextAtKioskGer As String = String.Empty
    Public MsgTextAtKioskPol As String = String.Empty
    Public MsgTextAtKioskFin As String = String.Empty
    Public MsgTextAtKioskLat As String = String.Empty
    Public MsgTextAtKioskEst As String = String.Empty
    Public MsgTextAtKioskItl As String = String.Empty
End Class
