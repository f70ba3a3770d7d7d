' Upgrades a shared settings object, one global version at a time, from version 39 to 51. Each
' step edits `_globalSettings` and then writes its own number into `GlobalVersion`, so that field
' records the last step that finished. Most steps add or overwrite visitor-screen text, matched by
' language ID. Others migrate images, router request commands, logged-in locations, badge
' templates, GDPR values and advertisement IDs. Steps 45, 48, 49 and 51 have branches for
' `"_language_id_no"`, and those branches only find a match once step 43 has added that language,
' so the steps are meant to run in ascending order.
Imports System.Drawing
Imports SolveZo.BusinessObjects
Imports Alnovik.BusinessServices
Imports SolveZo.BusinessServices


Partial Public Class GlobalSettingsVersionManager

    ''' <summary>
    ''' Seeds the location visitor-screen list with one entry when the list is empty; a list that
    ''' already has entries is left as it is.
    ''' </summary>
    Private Sub UpgradeGlobalVersion39()

        ' The count check keeps a second run from adding another default entry; only an empty list
        ' gets seeded.
        If _globalSettings.LocationVisitorScreen.Count = 0 Then
            ' Each image ID is formed by string concatenation, the constant followed by 1. Both
            ' commands must be executed before their `Result` is read.
            Dim command As New BsGetImage(VISITSCREEN_LOGOIMAGE_ID & 1)
            Dim command2 As New BsGetImage(VISITSCREEN_BACKIMAGE_ID & 1)
            command.Execute()
            command2.Execute()
            ' The fetched images go onto `DatabaseVersionManager.VisitorScreen`, and that object
            ' is what gets added to the list below, carrying the images with it.
            DatabaseVersionManager.VisitorScreen.CompanyLogo = command.Result
            DatabaseVersionManager.VisitorScreen.BackImage = command2.Result
            _globalSettings.LocationVisitorScreen.Add(DatabaseVersionManager.VisitorScreen)
        End If

        ' The version is stamped whether or not the list was seeded, so a settings object that
        ' already had visitor screens still advances to 39.
        _globalSettings.GlobalVersion = 39
    End Sub

    ''' <summary>
    ''' Sets the logout button caption for the Swedish and English languages; every other language
    ''' ID is skipped.
    ''' </summary>
    Private Sub UpgradeGlobalVersion40()
        ' An empty language list leaves nothing changed except the version stamp.
        For Each language As VisitorLanguage In _globalSettings.VisitorScreenLanguage.LanguageList
            If language.ID = "_language_id_swe" Then
                language.SetElementValue("LogoutButton", "Logga ut")
            End If
            If language.ID = "_language_id_eng" Then
                language.SetElementValue("LogoutButton", "Logout")
            End If
        Next
        _globalSettings.GlobalVersion = 40
    End Sub

    ''' <summary>
    ''' Gives the Swedish and English languages the same two captions, each with the © suffix; the
    ''' text is identical in both languages.
    ''' </summary>
    Private Sub UpgradeGlobalVersion41()
        For Each language As VisitorLanguage In _globalSettings.VisitorScreenLanguage.LanguageList
            If language.ID = "_language_id_swe" Then
                language.SetElementValue("ConnectVisit", "ConnectVisit ©")
                language.SetElementValue("EasyVisit", "EasyVisit ©")
            End If
            If language.ID = "_language_id_eng" Then
                language.SetElementValue("ConnectVisit", "ConnectVisit ©")
                language.SetElementValue("EasyVisit", "EasyVisit ©")
            End If
        Next
        _globalSettings.GlobalVersion = 41
    End Sub

    ''' <summary>
    ''' Converts each router's single request command into a three-entry request command list.
    ''' </summary>
    Private Sub UpgradeGlobalVersion42()
        For Each RouterConnectionInfo As RouterConnectionInfo In _globalSettings.WiFiModule.RouterConnectionList
            ' The command is trimmed before the emptiness test, so a command of only spaces counts
            ' as blank and that router gets no entries.
            If String.IsNullOrEmpty(RouterConnectionInfo.RequestCommand.Trim) = False Then
                ' For a router whose command is "X", the list gains a start-login entry carrying
                ' "X" with flag True, then end-login and result entries with empty text and flag
                ' False.
                RouterConnectionInfo.RequestCommandList.Add(New RequestCommand(RequestCommandType.ReceivedStartLoginSignal, RouterConnectionInfo.RequestCommand, True))
                RouterConnectionInfo.RequestCommandList.Add(New RequestCommand(RequestCommandType.ReceivedEndLoginSignal, String.Empty, False))
                RouterConnectionInfo.RequestCommandList.Add(New RequestCommand(RequestCommandType.Result, String.Empty, False))
            End If
        Next
        _globalSettings.GlobalVersion = 42
    End Sub

    ''' <summary>
    ''' Builds a complete Norwegian visitor language and appends it to the language list. Later
    ''' steps that match `"_language_id_no"` depend on this entry being present.
    ''' </summary>
    Private Sub UpgradeGlobalVersion43()
        ' Each call appends a new language object, with no check for an existing entry with the
        ' same ID.
        Dim visitorLanguage As New VisitorLanguage
        With visitorLanguage
            .ID = "_language_id_no"
            .LanguageDisplayName = "Norwegian" '"Norwegian"
            .SetElementValue("Host", "Vertsnavn")
            .SetElementValue("LoginButton", "Logg Inn") '"Login"
            .SetElementValue("LogoutButton", "Logg Ut") '"Logout"
            .SetElementValue("LoginMultipleCheck", "Logg inn flere personer fra samme selskap") '"Check in multiple people from the same company"
            .SetElementValue("VisitorCompany", "Ditt firma") '"Your Company"
            .SetElementValue("VisitorName", "Ditt navn") '"Your Name"
            .SetElementValue("WebCamInfo", "Et bildet av deg vil bli tatt ved innlogging") '"A photo of you will be taken at Login"
            .SetElementValue("PreviousButton", "Forrige") '"Previous"
            .SetElementValue("NextButton", "Neste") '"Next"
            .SetElementValue("FinishButton", "Fullfør")
            .SetElementValue("StartButton", "Start")
            .SetElementValue("PrebookedVisitors", "Forhåndsbestilte besøkende")
            .SetElementValue("NewVisitorCbItem", "Logg inn som ny besøkende")
            .SetElementValue("NewVisitorCbItemChooseName", "Velg navne")
            .SetElementValue("Question Number :", "Spørrsmål Nummer:")
            .SetElementValue("Emergency", "Nød-liste press F11")
            .SetElementValue("PrintingBadgeDialogText", "Printer et besøksbevis")
            .SetElementValue("PrintingParkingBadgeDialogText", "Printer et parkeringsbevis")
            .SetElementValue("HostImageSuggestionText", "Verts forslag")
            .SetElementValue("VisitorNotAllowedDialogText", "Innlogging ikke mulig, kontakt administrator")

            'Visitor Preferences
            .SetElementValue("VisitorIDNumber", "ID Nummer")
            .SetElementValue("VisitorTelephone", "Besøkendes Telefon")
            .SetElementValue("VisitorCellPhone", "Besøkendes Mobiltelefon")
            .SetElementValue("VisitorEmailID", "Besøkendes Epost")
            .SetElementValue("VisitorDescription", "Besøkendes Beskrivelse")
            .SetElementValue("VisitorDepartment", "Besøkendes Avdeling")
            .SetElementValue("VisitorLocation", "Besøkendes Plassering")
            .SetElementValue("VisitorCitizenship", "Besøkendes Statsborgerskap")

            .SetElementValue("VisitorIDNumberExist", "Dette ID Nummeret eksisterer allerede")
            .SetElementValue("VisitorIDNumberEnterOrScan", "Skriv inn ditt ID Nummer eller skann ditt ID Kort")
            .SetElementValue("VisitorIDNumberNotFound", "Systemet kunne ikke finne ID Nummeret ditt i databasen. Venligst kontakt en vert")

            .SetElementValue("FingerScanPromptDialogHeaderText", "Fingerprint Skann")
            .SetElementValue("FingerScanPromptDialogInfoText", "Plasser fingeren din på fingerprint skanneren. Neste gang du blir innlogget i systemet trenger du bare å plassere fingeren din på fingerprint skanneren for å logge inn")
            .SetElementValue("FingerScanPromptDialogCloseText", "Vent, skjemaet vil lukkes")
            .SetElementValue("FailureTextFingerScanningPromptText", "Fingeravtrykk bilde ble ikke riktig tatt")
            .SetElementValue("FailLogonWithoutScanFingerPromptText", "Du kan ikke logge deg inn uten å skanne fingeravtrykket ditt")
            .SetElementValue("FingerScanActivactionText", "Fingerprint skanner er aktivert. Viss du har registrert fingeravtrykket ditt før kan du logge deg inn ved å skanne fingeren din")
            .SetElementValue("AlreadyScannedIDNumberDialogText", "Du har allerede skannet ditt ID Kort")

            'Signature
            .SetElementValue("SignHere", "Signer Her:")
            .SetElementValue("SignClear", "Fjern Alt")
            .SetElementValue("SignCancel", "Avbryt")
            .SetElementValue("SignNext", "Neste")
            .SetElementValue("SignInfoText", "Signer navn med mus eller touch pad")

            .SetElementValue("EmployeeNo", "Ansatt Nummer")


            .SetElementValue("CheckIn", "Sjekk Inn") '"CheckIn"
            .SetElementValue("CheckOut", "Sjekk Ut") '"CheckOut"
            .SetElementValue("ElemId_DetailsButton", "Detaljer") '"Details"

            .SetElementValue("StaffPressNameToSignIn", "Velg navn for å logge inn") '"Press on the Name to Sign In"
            .SetElementValue("StaffListSearch", "Søk") '"Search"
            .SetElementValue("StaffCheckInOut", "Sjekk Inn/Ut") '"Check In/Out"
            .SetElementValue("StaffMyLogsHistory", "Min Logg Historikk") '"My Logs History"
            .SetElementValue("StaffAttendanceList", "Deltakerliste") '"Attendance List"
            .SetElementValue("StaffMyDetails", "Mine Detaljer") '"My Details"

            .SetElementValue("EmergencyListActivation", "NØD AKTIVERING") '"EMERGENCY ACTIVATION"
            .SetElementValue("EmergencyListExit", "UTGANG") '"EXIT"
            .SetElementValue("EmergencyListPrintACopy", "PRINT EN KOPI") '"PRINT A COPY"
            ' The `"Code"` element holds the short language code, stored as an element value like
            ' the captions rather than as a property.
            .SetElementValue("Code", "no")
            .SetElementValue("ElemId_StaffButton", "Personalet") '"Staff"
            .SetElementValue("ElemId_VisitorButton", "Besøkende") '"Visitor"
            .SetElementValue("ElemId_CallButton", "Ring") '"Call"

            .SetElementValue("BackButton", "Tilbake") '"Back"
            .SetElementValue("ElemId_ManuallyCheckoutEnterFirstAndLastName", "Navn (Skriv inn Fornavn og Etternavn)")
            ' `"EasyVisit"` and `"ConnectVisit"` are set here without the © suffix that step 41
            ' gave the Swedish and English entries. Step 41 never touches this language.
            .SetElementValue("SolveZo", "SolveZo")
            .SetElementValue("EasyVisit", "EasyVisit")
            .SetElementValue("ConnectVisit", "ConnectVisit")
            ' The flag image is taken from the project resources and stored on the language object
            ' itself.
            .LanguageFlag = My.Resources.Resources.flag_no
        End With
        ' Only at this point does the new language become visible to the later loops over
        ' `LanguageList`.
        _globalSettings.VisitorScreenLanguage.LanguageList.Add(visitorLanguage)
        _globalSettings.GlobalVersion = 43
    End Sub

    ''' <summary>
    ''' Copies each local setting's location into the logged-in location list, adding only locations
    ''' that are not already there.
    ''' </summary>
    Private Sub UpgradeGlobalVersion44()
        ' The local settings are loaded once, and the loop works on that loaded list.
        Dim localSetting = LoadLocalSettingList()
        For Each setting In localSetting
            ' A setting with no location is skipped. VB string equality treats `Nothing` as equal
            ' to `String.Empty`, so a null location is skipped too.
            If setting.Location = String.Empty Then
                Continue For
            End If
            ' The match uses `SubLocationName` only, so an existing entry with the same name but a
            ' different `LocationId` still counts as present.
            Dim logLocation = _globalSettings.LoggedInLocationList.Where(Function(x) x.SubLocationName = setting.Location).FirstOrDefault()
            If logLocation IsNot Nothing Then
                Continue For
            End If
            ' Because each new entry is added to the list inside the loop, duplicates within the
            ' local settings collapse. If two settings both name "Lobby", the first adds an entry
            ' and the lookup finds it for the second.
            logLocation = New ChangeLocationSetting
            logLocation.LocationId = setting.LocationId
            logLocation.SubLocationName = setting.Location
            _globalSettings.LoggedInLocationList.Add(logLocation)
        Next
        _globalSettings.GlobalVersion = 44
    End Sub

    ''' <summary>
    ''' Adds the prebooked-badge message for the Swedish, English and Norwegian languages, each in
    ''' its own `If`.
    ''' </summary>
    Private Sub UpgradeGlobalVersion45()
        For Each language As VisitorLanguage In _globalSettings.VisitorScreenLanguage.LanguageList
            If language.ID = "_language_id_swe" Then
                language.SetElementValue("ShowMessageForDoNotLoginVisitorIfPrebookedBadgeIsPrinted", "Du är förbokad och registrerad i systemet. Kontakta receptionen för mer information!")
            End If
            If language.ID = "_language_id_eng" Then
                language.SetElementValue("ShowMessageForDoNotLoginVisitorIfPrebookedBadgeIsPrinted", "You are prebooked in the system. Please contact reception for further information.")
            End If
            ' This branch only matches if step 43 has already added the Norwegian language.
            If language.ID = "_language_id_no" Then
                language.SetElementValue("ShowMessageForDoNotLoginVisitorIfPrebookedBadgeIsPrinted", "You are prebooked in the system. Please contact reception for further information.")
            End If
        Next
        _globalSettings.GlobalVersion = 45
    End Sub

    ''' <summary>
    ''' Replaces the Swedish employee-number caption; no other language is touched.
    ''' </summary>
    Private Sub UpgradeGlobalVersion46()
        For Each language As VisitorLanguage In _globalSettings.VisitorScreenLanguage.LanguageList
            If language.ID = "_language_id_swe" Then
                language.SetElementValue("EmployeeNo", "Anställningsnummer")
            End If
        Next
        _globalSettings.GlobalVersion = 46
    End Sub

    ''' <summary>
    ''' Builds two visitor-badge templates with identical geometry, one with English captions and
    ''' one with Swedish, and adds both to the badge list.
    ''' </summary>
    Private Sub UpgradeGlobalVersion47()
        ' The layout is one column 225 wide starting near X 3, stacked downward. The header field
        ' spans Y 5 to 31, the name label 33 to 54, and the company label 53 to 70.
        Dim textControl As New ControlInfo
        With textControl
            .ControlInput = "Visitor"
            .ControlType = "TextField"
            .ControlPositionX = 1
            .ControlPositionY = 5
            .ControlWidth = 225
            .ControlHeight = 26
            ' Font sizes shrink down the column, from 20 for the header to 10 for the
            ' contact-person field. Only the host name uses a fractional size, 14.5.
            .fontSetting = New FontSetting With {.NewFontName = "Arial", .NewFontSize = 20, .NewFontStyle = FontStyle.Bold}
        End With
        Dim visitorNameControl As New ControlInfo
        With visitorNameControl
            .ControlInput = "Visitor Name"
            .ControlType = "label"
            .ControlPositionX = 3
            .ControlPositionY = 33
            .ControlWidth = 225
            .ControlHeight = 21
            ' Label controls carry a `DBColumnMapping` such as `"Visitor.FullName"`. The TextField
            ' controls carry only `ControlInput` text and no mapping.
            .DBColumnMapping = "Visitor.FullName"
            .fontSetting = New FontSetting With {.NewFontName = "Arial", .NewFontSize = 16, .NewFontStyle = FontStyle.Bold}
        End With
        Dim visitorCompanyControl As New ControlInfo
        With visitorCompanyControl
            .ControlInput = "Vistor Company"
            .ControlType = "label"
            .ControlPositionX = 3
            .ControlPositionY = 53
            .ControlWidth = 225
            .ControlHeight = 17
            .DBColumnMapping = "Visitor.Company"
            .fontSetting = New FontSetting With {.NewFontName = "Arial", .NewFontSize = 12, .NewFontStyle = FontStyle.Bold}
        End With
        Dim residentNameControl As New ControlInfo
        With residentNameControl
            .ControlInput = "Contact person"
            .ControlType = "TextField"
            .ControlPositionX = 3
            .ControlPositionY = 77
            .ControlWidth = 225
            .ControlHeight = 20
            .fontSetting = New FontSetting With {.NewFontName = "Arial", .NewFontSize = 10, .NewFontStyle = FontStyle.Bold}
        End With
        Dim residentContactControl As New ControlInfo
        With residentContactControl
            .ControlInput = "Host Name"
            .ControlType = "label"
            .ControlPositionX = 3
            .ControlPositionY = 93
            .ControlWidth = 225
            .ControlHeight = 21
            .DBColumnMapping = "Host.FullName"
            .fontSetting = New FontSetting With {.NewFontName = "Arial", .NewFontSize = 14.5F, .NewFontStyle = FontStyle.Bold}
        End With
        Dim visitDateControl As New ControlInfo
        With visitDateControl
            .ControlInput = "Create Date"
            .ControlType = "DateTime"
            .ControlPositionX = 3
            .ControlPositionY = 128
            .ControlWidth = 225
            .ControlHeight = 21
            .fontSetting = New FontSetting With {.NewFontName = "Arial", .NewFontSize = 16, .NewFontStyle = FontStyle.Bold}
        End With
        ' The barcode sits at X 231, just right of the column's right edge (3 + 225 = 228), and
        ' spans Y 17 to 150.
        Dim barcodeControl As New ControlInfo
        With barcodeControl
            .ControlType = "verticalbarcode"
            .ControlPositionX = 231
            .ControlPositionY = 17
            .ControlWidth = 27
            .ControlHeight = 133
        End With
        ' The separator line is 3 high at Y 72, so it fills 72 to 75. That lies between the
        ' company label, which ends at 70, and the contact-person field, which starts at 77.
        Dim lineControl As New ControlInfo
        With lineControl
            .ControlType = "line"
            .ControlPositionX = 3
            .ControlPositionY = 72
            .ControlWidth = 225
            .ControlHeight = 3
        End With
        ' Both templates are marked default, visible, editable and internal, and cannot be
        ' deleted; they differ only in ID, name and captions.
        Dim temp1 As New Badge
        With temp1

            .ID = "417aec6f-ac1d-47ab-9b59-f457fd426d66"
            .BadgeType = BatchPrintSettings.BadgeTypes.VisitorBadge
            .TemplateName = "Badge template 1"
            .IsVisible = True
            .IsDefault = True
            .IsDeletable = False
            .IsEditable = True
            .IsInternalTemplate = True
            .InternalName = "__owndefined"

            ' Layout orientation and print-setting orientation are given different values, 0 and
            ' 1.
            .BadgePrintLayout.printOrientation = 0
            .BadgePrintSetting.printOrientation = 1
            ' Controls are appended in a fixed order: header, visitor name, company, contact
            ' field, host name, date, barcode, line.
            .BadgePrintSetting.ControlInfoList.Add(textControl)
            .BadgePrintSetting.ControlInfoList.Add(visitorNameControl)
            .BadgePrintSetting.ControlInfoList.Add(visitorCompanyControl)
            .BadgePrintSetting.ControlInfoList.Add(residentNameControl)
            .BadgePrintSetting.ControlInfoList.Add(residentContactControl)
            .BadgePrintSetting.ControlInfoList.Add(visitDateControl)
            .BadgePrintSetting.ControlInfoList.Add(barcodeControl)
            .BadgePrintSetting.ControlInfoList.Add(lineControl)

        End With

        ' The Swedish template gets its own new `ControlInfo` objects, so the two templates share
        ' no control instances. Editing a control in one does not affect the other.
        Dim textControl1 As New ControlInfo
        With textControl1
            ' Only the captions change from the English set. Positions, sizes, fonts and column
            ' mappings repeat the values above.
            .ControlInput = "Besökare"
            .ControlType = "TextField"
            .ControlPositionX = 1
            .ControlPositionY = 5
            .ControlWidth = 225
            .ControlHeight = 26
            .fontSetting = New FontSetting With {.NewFontName = "Arial", .NewFontSize = 20, .NewFontStyle = FontStyle.Bold}
        End With
        Dim visitorNameControl1 As New ControlInfo
        With visitorNameControl1
            .ControlInput = "Besökarens namn"
            .ControlType = "label"
            .ControlPositionX = 3
            .ControlPositionY = 33
            .ControlWidth = 225
            .ControlHeight = 21
            .DBColumnMapping = "Visitor.FullName"
            .fontSetting = New FontSetting With {.NewFontName = "Arial", .NewFontSize = 16, .NewFontStyle = FontStyle.Bold}
        End With
        Dim visitorCompanyControl1 As New ControlInfo
        With visitorCompanyControl1
            .ControlInput = "Besökarens företag"
            .ControlType = "label"
            .ControlPositionX = 3
            .ControlPositionY = 53
            .ControlWidth = 225
            .ControlHeight = 17
            .DBColumnMapping = "Visitor.Company"
            .fontSetting = New FontSetting With {.NewFontName = "Arial", .NewFontSize = 12, .NewFontStyle = FontStyle.Bold}
        End With
        Dim residentNameControl1 As New ControlInfo
        With residentNameControl1
            .ControlInput = "Besöksmottagare"
            .ControlType = "TextField"
            .ControlPositionX = 3
            .ControlPositionY = 77
            .ControlWidth = 225
            .ControlHeight = 20
            .fontSetting = New FontSetting With {.NewFontName = "Arial", .NewFontSize = 10, .NewFontStyle = FontStyle.Bold}
        End With
        Dim residentContactControl1 As New ControlInfo
        With residentContactControl1
            .ControlInput = "Värdens namn"
            .ControlType = "label"
            .ControlPositionX = 3
            .ControlPositionY = 93
            .ControlWidth = 225
            .ControlHeight = 21
            .DBColumnMapping = "Host.FullName"
            .fontSetting = New FontSetting With {.NewFontName = "Arial", .NewFontSize = 14.5F, .NewFontStyle = FontStyle.Bold}
        End With
        Dim visitDateControl1 As New ControlInfo
        With visitDateControl1
            .ControlInput = "Datum"
            .ControlType = "DateTime"
            .ControlPositionX = 3
            .ControlPositionY = 128
            .ControlWidth = 225
            .ControlHeight = 21
            .fontSetting = New FontSetting With {.NewFontName = "Arial", .NewFontSize = 16, .NewFontStyle = FontStyle.Bold}
        End With
        Dim barcodeControl1 As New ControlInfo
        With barcodeControl1
            .ControlType = "verticalbarcode"
            .ControlPositionX = 231
            .ControlPositionY = 17
            .ControlWidth = 27
            .ControlHeight = 133
        End With
        Dim lineControl1 As New ControlInfo
        With lineControl1
            .ControlType = "line"
            .ControlPositionX = 3
            .ControlPositionY = 72
            .ControlWidth = 225
            .ControlHeight = 3
        End With
        Dim temp2 As New Badge
        With temp2

            .ID = "6b66ca76-4932-4c6b-848c-7bb5fefc9f51"
            .BadgeType = BatchPrintSettings.BadgeTypes.VisitorBadge
            .TemplateName = "Besöksetikett mall 1"
            .IsVisible = True
            ' Like the English template, this one is also marked default, so the list gains two
            ' default visitor badges.
            .IsDefault = True
            .IsDeletable = False
            .IsEditable = True
            .IsInternalTemplate = True
            .InternalName = "__owndefined"

            .BadgePrintLayout.printOrientation = 0
            .BadgePrintSetting.printOrientation = 1
            .BadgePrintSetting.ControlInfoList.Add(textControl1)
            .BadgePrintSetting.ControlInfoList.Add(visitorNameControl1)
            .BadgePrintSetting.ControlInfoList.Add(visitorCompanyControl1)
            .BadgePrintSetting.ControlInfoList.Add(residentNameControl1)
            .BadgePrintSetting.ControlInfoList.Add(residentContactControl1)
            .BadgePrintSetting.ControlInfoList.Add(visitDateControl1)
            .BadgePrintSetting.ControlInfoList.Add(barcodeControl1)
            .BadgePrintSetting.ControlInfoList.Add(lineControl1)
        End With
        ' The templates are appended in order, English then Swedish, with no check for existing
        ' badges with these IDs.
        _globalSettings.BadgeList.Add(temp1)
        _globalSettings.BadgeList.Add(temp2)

        _globalSettings.GlobalVersion = 47
    End Sub

    ''' <summary>
    ''' Adds the "click here to close now" caption for the Swedish, English and Norwegian languages.
    ''' </summary>
    Private Sub UpgradeGlobalVersion48()
        For Each language As VisitorLanguage In _globalSettings.VisitorScreenLanguage.LanguageList
            If language.ID = "_language_id_swe" Then
                language.SetElementValue("ClickHereToCloseNowText", "Klicka här för att stänga nu")
            End If
            If language.ID = "_language_id_eng" Then
                language.SetElementValue("ClickHereToCloseNowText", "Click here to close now")
            End If
            If language.ID = "_language_id_no" Then
                language.SetElementValue("ClickHereToCloseNowText", "Klikk her for å lukke nå")
            End If
        Next
        _globalSettings.GlobalVersion = 48
    End Sub

    ''' <summary>
    ''' Adds the GDPR dialog captions for three languages, then moves the GDPR values from the
    ''' global settings into the separate GDPR settings.
    ''' </summary>
    Private Sub UpgradeGlobalVersion49()
        For Each language As VisitorLanguage In _globalSettings.VisitorScreenLanguage.LanguageList
            If language.ID = "_language_id_swe" Then
                language.SetElementValue("CloseButton", "Stäng")
                language.SetElementValue("AgreeButton", "Jag samtycker")
                language.SetElementValue("DisagreeButton", "Jag samtycker inte")
                language.SetElementValue("EmailForGDPRText", "Maila denna text till:")
            End If
            If language.ID = "_language_id_eng" Then
                language.SetElementValue("CloseButton", "Close")
                language.SetElementValue("AgreeButton", "Agree")
                language.SetElementValue("DisagreeButton", "Disagree")
                language.SetElementValue("EmailForGDPRText", "Mail Address for GDPR Information:")
            End If
            If language.ID = "_language_id_no" Then
                language.SetElementValue("CloseButton", "Lukk")
                language.SetElementValue("AgreeButton", "Bli enige")
                language.SetElementValue("DisagreeButton", "Være uenig")
                language.SetElementValue("EmailForGDPRText", "Postadresse for GDPR-informasjon:")
            End If
        Next
        ' The version is stamped before the GDPR values are loaded and saved. If that save fails,
        ' `GlobalVersion` already reads 49.
        _globalSettings.GlobalVersion = 49

        ' The GDPR settings are loaded, changed field by field, and saved back, so fields this
        ' step does not assign keep their loaded values.
        Dim gdprSettings = LoadGDPRSettings
        gdprSettings.IsAnonymousVisitorInfo = _globalSettings.IsAnonymousVisitorInfo
        ' The days value is only written when anonymizing is on; otherwise
        ' `AnonymousVisitorInfoDays` keeps its loaded value.
        If _globalSettings.IsAnonymousVisitorInfo Then
            ' With anonymizing on and permanent logout on, a global value of 30 days is ignored
            ' and 0 is saved. With permanent logout off, the 30 is copied as it is.
            If _globalSettings.IsAnonymousVisitorInfoByPermanentLogout Then
                gdprSettings.AnonymousVisitorInfoDays = 0
            Else
                gdprSettings.AnonymousVisitorInfoDays = _globalSettings.AnonymousVisitorInfoDays
            End If
        End If
        ' The prebooked-visitor deletion days are copied whether or not anonymizing is on.
        gdprSettings.DeletePrebookedVisitorDays = _globalSettings.DeletePrebookedVisitorDays
        SaveGDPRSettings(gdprSettings)

    End Sub

    ''' <summary>
    ''' Gives each advertisement setting a newly generated ID.
    ''' </summary>
    Private Sub UpgradeGlobalVersion50()
        For Each adSetting In _globalSettings.ADSList
            ' Any existing ID is overwritten rather than kept, so running this step again would
            ' assign different IDs again.
            adSetting.ID = UniqueID.NewID
        Next
        _globalSettings.GlobalVersion = 50
    End Sub

    ''' <summary>
    ''' Adds the car-registration-number caption for the Swedish, English and Norwegian languages.
    ''' Languages with any other ID are left unchanged.
    ''' </summary>
    Private Sub UpgradeGlobalVersion51()
        For Each language As VisitorLanguage In _globalSettings.VisitorScreenLanguage.LanguageList
            If language.ID = "_language_id_swe" Then
                language.SetElementValue("VisitorCarRegistrationNo", "Besökares Registreringsnummer")
            End If
            If language.ID = "_language_id_eng" Then
                language.SetElementValue("VisitorCarRegistrationNo", "Visitor Car Registraion No")
            End If
            If language.ID = "_language_id_no" Then
                language.SetElementValue("VisitorCarRegistrationNo", "Bilregistreringsnummer")
            End If
        Next
        ' Version 51 is the last step here, so a settings object that has run them all ends with
        ' `GlobalVersion` equal to 51.
        _globalSettings.GlobalVersion = 51
    End Sub
End Class
