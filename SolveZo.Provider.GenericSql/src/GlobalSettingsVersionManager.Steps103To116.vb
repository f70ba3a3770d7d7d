' Upgrade steps for the shared global settings. Each step changes one part of the in-memory
' _globalSettings object and then sets GlobalVersion to its own number. Most steps walk every
' VisitorLanguage in VisitorScreenLanguage.LanguageList, writing Swedish text for the language
' whose ID is "_language_id_swe" and English text for every other language. The rest add a ticket
' badge template, move web import settings into ImportHostWEBSettingAzure, preset parking HTTP
' settings, record the machine name, or change queue flags in local settings read and written
' through LoadLocalSettings and SaveLocalSettings. No step reads GlobalVersion before acting, so
' the caller decides which steps run and in what order.
Imports SolveZo.BusinessServices
Imports SolveZo.BusinessObjects

Partial Public Class GlobalSettingsVersionManager



#Region "Upgrade global version 103"
    ''' <summary>
    ''' Sets the PIN sign-in, visit registration and COVID certificate scanning texts for each
    ''' visitor screen language. In every SetElementValue call the first argument is the same in
    ''' both branches and only the second differs, so the first acts as the element's identifier and
    ''' the second as the text written for it. All arguments are constants.
    ''' </summary>
    Private Sub UpgradeGlobalVersion103()

        ' Every language in the list is visited. An empty list leaves all texts untouched, and the
        ' version is still raised.
        For Each lang As VisitorLanguage In _globalSettings.VisitorScreenLanguage.LanguageList
            ' Only the exact ID "_language_id_swe" selects the Swedish texts. Any other ID,
            ' including other non-English languages, gets the English texts in the Else branch.
            If lang.ID = "_language_id_swe" Then
                lang.SetElementValue("Get Pin Code", "Skapa PIN kod")
                lang.SetElementValue("Enter PIN Code", "Ange Pinkod")
                lang.SetElementValue("Please enter the PIN code needed in order to signin.", "Ange PIN kod för att logga in.")
                lang.SetElementValue("* PIN code is wrong!", "Ogiltig pinkod!")
                lang.SetElementValue("OK", "OK")
                lang.SetElementValue("Cancel", "Annullera")

                lang.SetElementValue("Register visit", "Registrera besök")
                lang.SetElementValue("SignIn", "Ange PIN-kod")
                lang.SetElementValue("Courier", "Post/Bud")

                lang.SetElementValue("Digital Covid cert checker", "Test med digital covid pass")
                lang.SetElementValue("Scan QR Code", "Skanna QR kod")
                lang.SetElementValue("Click 'Scan QR Code' to verify an EU Digital COVID Certificate", "Klicka ‘Skanna QR do’ för att verifiera ditt corona pass")
                lang.SetElementValue("We use the barcode scanner close to terminal to read the QR code of your COVID pass", "Använd skannern för att skanna QR koden på ditt corona pass")
                lang.SetElementValue("We do not store or retain personal data when a certificate is verified.", "Vi sparar ej några uppgifter när ett QR kod läses och verifieras")

                lang.SetElementValue("Please scan QR", "Skanna din QR kod")
                ' The {0} token appears in both the identifier and the text. Whatever later fills
                ' it in finds it in either language, and a translation that drops it would lose
                ' that value.
                lang.SetElementValue("Click to continue ({0})", "Klicka för att fortsätta ({0})")
                lang.SetElementValue("Invalid", "Ej giltigt")
                lang.SetElementValue("This QR code is invalid. Please try to scan another one.", "Detta covid pass är på något sätt ogiltigt.")
                lang.SetElementValue("Valid", "Gilltigt")
                lang.SetElementValue("Vaccinated({0}/2)", "Vaccinerad({0}/2)")
            Else
                ' Several identifiers get a text that differs from the identifier itself, such as
                ' "Invalid Pin!" for "* PIN code is wrong!", so the identifier is not always the
                ' text on screen.
                lang.SetElementValue("Get Pin Code", "Get PIN code")
                lang.SetElementValue("Enter PIN Code", "Enter PinCode")
                lang.SetElementValue("Please enter the PIN code needed in order to signin.", "Please enter the PIN code needed in order to signin.")
                lang.SetElementValue("* PIN code is wrong!", "Invalid Pin!")
                lang.SetElementValue("OK", "OK")
                lang.SetElementValue("Cancel", "Cancel")

                lang.SetElementValue("Register visit", "Register visit")
                lang.SetElementValue("SignIn", "Sign In")
                lang.SetElementValue("Courier", "Courier")

                lang.SetElementValue("Digital Covid cert checker", "Digital Covid cert checker")
                lang.SetElementValue("Scan QR Code", "Scan QR Code")
                lang.SetElementValue("Click 'Scan QR Code' to verify an EU Digital COVID Certificate", "Click 'Scan QR Code' to verify an EU Digital COVID Certificate")
                lang.SetElementValue("We use the barcode scanner close to terminal to read the QR code of your COVID pass", "We use the barcode scanner close to terminal to read the QR code of your COVID pass")
                lang.SetElementValue("We do not store or retain personal data when a certificate is verified.", "We do not store or retain personal data when a certificate is verified.")

                lang.SetElementValue("Please scan QR", "Please scan QR Code")
                lang.SetElementValue("Click to continue ({0})", "Click to continue ({0})")
                lang.SetElementValue("Invalid", "Invalid")
                lang.SetElementValue("This QR code is invalid. Please try to scan another one.", "This QR code is invalid. Please try to scan another one.")
                lang.SetElementValue("Valid", "Valid")
                lang.SetElementValue("Vaccinated({0}/2)", "Vaccinated({0}/2)")
            End If
        Next

        ' The version is raised only after the whole loop finishes. An exception from
        ' SetElementValue leaves GlobalVersion at its previous value.
        _globalSettings.GlobalVersion = 103
        Return
    End Sub

#End Region

#Region "Upgrade global version 104"
    ''' <summary>
    ''' Adds the QR and barcode check-in and check-out texts for each visitor language, using the
    ''' same Swedish-or-English split as the other language steps.
    ''' </summary>
    Private Sub UpgradeGlobalVersion104()

        For Each lang As VisitorLanguage In _globalSettings.VisitorScreenLanguage.LanguageList
            ' Both branches write the same three identifiers, so every language ends up with a
            ' text for each of them.
            If lang.ID = "_language_id_swe" Then
                lang.SetElementValue("In/Out with QR", "In/Ut med QR")
                lang.SetElementValue("Show your QR or Barcode in the kiosk scanner, see picture. You will here a bip and a sign at screen for signing in or out from system.", "Visa din QR eller streckkod i kioskskannern, se bild. Du kommer här en bip och en skylt på skärmen för att logga in eller ut från systemet.")
                lang.SetElementValue("Check In/Out with code", "Checka in/ut med kod")
            Else
                lang.SetElementValue("In/Out with QR", "In/Out with QR")
                lang.SetElementValue("Show your QR or Barcode in the kiosk scanner, see picture. You will here a bip and a sign at screen for signing in or out from system.", "Show your QR or Barcode in the kiosk scanner, see picture. You will here a bip and a sign at screen for signing in or out from system.")
                lang.SetElementValue("Check In/Out with code", "Check In/Out with code")
            End If
        Next

        _globalSettings.GlobalVersion = 104
        Return
    End Sub

#End Region

#Region "Upgrade global version 105"
    ''' <summary>
    ''' Works on the machine's local settings rather than on _globalSettings. It copies the simple
    ''' queue flag into the general queue flag.
    ''' </summary>
    Private Sub UpgradeGlobalVersion105()

        Dim localSettings As SolveZoLocalSettings = LoadLocalSettings()
        ' Only a True flag is copied. If ActivateSimpleQueueModule is False, ActivateQueueModule
        ' keeps its old value. For example, simple True with queue False gives queue True, while
        ' simple False with queue True stays True until UpgradeGlobalVersion111 clears it.
        If localSettings.ActivateSimpleQueueModule = True Then
            localSettings.ActivateQueueModule = localSettings.ActivateSimpleQueueModule
        End If
        ' GlobalVersion is raised in memory before SaveLocalSettings runs. If saving the local
        ' settings throws, the in-memory version already reads 105 while the flag change is not
        ' stored.
        _globalSettings.GlobalVersion = 105
        ' This step writes the local settings itself. The _globalSettings change above is only
        ' made in memory here.
        SaveLocalSettings(localSettings)
        Exit Sub
    End Sub

#End Region

#Region "Upgrade global version 107"
    ''' <summary>
    ''' Update language level on server for local server running with global server, that do not run standard language version
    ''' </summary>
    Private Sub UpgradeGlobalVersion107()


        ' Adds the queue category question and ticket kiosk texts. Both branches use the same two
        ' identifiers, so each language gets a text for both.
        For Each lang As VisitorLanguage In _globalSettings.VisitorScreenLanguage.LanguageList
            If lang.ID = "_language_id_swe" Then
                lang.SetElementValue("What are you interested in?", "Vad gäller ditt ärende?")
                lang.SetElementValue("Ticket Kiosk", "Könummer")
            Else
                lang.SetElementValue("What are you interested in?", "What are you interested in?")
                lang.SetElementValue("Ticket Kiosk", "Ticket Kiosk")
            End If
        Next

        _globalSettings.GlobalVersion = 107
        Return
    End Sub

#End Region

#Region "Upgrade global version 110"
    ''' <summary>
    ''' Replaces the built-in visit queue ticket badge template with a freshly built one under a
    ''' fixed ID. Running the step again still leaves one template with that ID, not two.
    ''' </summary>
    Private Sub UpgradeGlobalVersion110()


        ' Looks for an existing badge with the fixed ID so the new template replaces it instead of
        ' sitting beside it. If no badge matches, nothing is removed.
        For Each existingBadge As Badge In _globalSettings.BadgeList
            If existingBadge.ID = "f0cc6bc70ec1489baeedb7aa6678938b" Then
                _globalSettings.BadgeList.Remove(existingBadge)
                ' Leaving the loop right after Remove stops the enumeration of a collection that
                ' was just changed. Only the first badge with this ID is removed.
                Exit For
            End If
        Next

        '---------------------------------------------------------------
        'VisitQueueTicket
        '---------------------------------------------------------------
        Dim queueRegisteredForInfo As New Badge
        ' This literal must stay identical to the one searched for above. If they differ, the
        ' removal stops matching and a copy is added on every run.
        queueRegisteredForInfo.ID = "f0cc6bc70ec1489baeedb7aa6678938b"
        ' The ticket controls form a vertical stack in badge coordinates. The bold heading starts
        ' at Y 15 with height 28 and ends at 43, exactly where the ticket number starts. The
        ' number has height 46 and ends at 89, and the instruction text starts at 93.
        Dim ticketFor As New ControlInfo() With {.ControlInput = "KÖNUMMER",
                                                                                 .ControlType = "TextField",
                                                                                 .ControlPositionX = 0,
                                                                                 .ControlPositionY = 15,
                                                                                 .ControlWidth = 154,
                                                                                 .ControlHeight = 28,
                                                                                 .fontSetting = New FontSetting() With {.NewFontName = "Arial",
                                                                                                            .NewFontSize = 16,
                                                                                                            .NewFontStyle = System.Drawing.FontStyle.Bold,
                                                                                                            .NewTextAllign = System.Drawing.StringAlignment.Center}}

        ' The ticket number, category, subcategory and arrival time controls set DBColumnMapping
        ' to the same string as their ControlInput and ControlType. The fixed text controls use
        ' type "TextField" and have no mapping.
        Dim visit_queue_ticket_number As New ControlInfo() With {.ControlInput = "visitqueueticketnumber",
                                                                                .ControlType = "visitqueueticketnumber",
                                                                                .ControlPositionX = 1,
                                                                                .ControlPositionY = 43,
                                                                                .ControlWidth = 153,
                                                                                .ControlHeight = 46,
                                                                                .DBColumnMapping = "visitqueueticketnumber",
                                                                                .fontSetting = New FontSetting() With {.NewFontName = "Arial",
                                                                                                                       .NewFontSize = 18,
                                                                                                                       .NewFontStyle = System.Drawing.FontStyle.Bold,
                                                                                                                       .NewTextAllign = System.Drawing.StringAlignment.Center}}
        ' Fixed instruction text of height 64 at Y 93, ending at Y 157, just above the category
        ' row at 158.
        Dim proceedTo As New ControlInfo() With {.ControlInput = "Please proceed to ticket counter",
                                                                              .ControlType = "TextField",
                                                                              .ControlPositionX = 0,
                                                                              .ControlPositionY = 93,
                                                                              .ControlWidth = 164,
                                                                              .ControlHeight = 64,
                                                                              .fontSetting = New FontSetting() With {.NewFontName = "Arial",
                                                                                                                     .NewFontSize = 16,
                                                                                                                     .NewFontStyle = System.Drawing.FontStyle.Regular,
                                                                                                                     .NewTextAllign = System.Drawing.StringAlignment.Center}}
        ' The category row runs from Y 158 to 180 and the subcategory row from 179 to 201. Each is
        ' 22 high and uses regular 14-point Arial.
        Dim visit_queue_category As New ControlInfo() With {.ControlInput = "visitqueuecategory",
                                                                                    .ControlType = "visitqueuecategory",
                                                                                    .ControlPositionX = 2,
                                                                                    .ControlPositionY = 158,
                                                                                    .ControlWidth = 153,
                                                                                    .ControlHeight = 22,
                                                                                    .DBColumnMapping = "visitqueuecategory",
                                                                                    .fontSetting = New FontSetting() With {.NewFontName = "Arial",
                                                                                                                           .NewFontSize = 14,
                                                                                                                           .NewFontStyle = System.Drawing.FontStyle.Regular,
                                                                                                                           .NewTextAllign = System.Drawing.StringAlignment.Center}}
        Dim visit_queue_subcategory As New ControlInfo() With {.ControlInput = "visitqueuesubcategory",
                                                                                    .ControlType = "visitqueuesubcategory",
                                                                                    .ControlPositionX = 2,
                                                                                    .ControlPositionY = 179,
                                                                                    .ControlWidth = 153,
                                                                                    .ControlHeight = 22,
                                                                                    .DBColumnMapping = "visitqueuesubcategory",
                                                                                    .fontSetting = New FontSetting() With {.NewFontName = "Arial",
                                                                                                                           .NewFontSize = 14,
                                                                                                                           .NewFontStyle = System.Drawing.FontStyle.Regular,
                                                                                                                           .NewTextAllign = System.Drawing.StringAlignment.Center}}
        ' The separator line has no ControlInput, font or mapping. It spans Y 207 to 210, and the
        ' arrival time row starts at 210 and ends at 232.
        Dim line As New ControlInfo() With {.ControlType = "line",
                                            .ControlPositionX = 1,
                                            .ControlPositionY = 207,
                                            .ControlWidth = 150,
                                            .ControlHeight = 3}

        Dim visit_queue_arrival_datetime As New ControlInfo() With {.ControlInput = "visitqueuearrivaldatetime",
                                                                                    .ControlType = "visitqueuearrivaldatetime",
                                                                                    .ControlPositionX = 2,
                                                                                    .ControlPositionY = 210,
                                                                                    .ControlWidth = 149,
                                                                                    .ControlHeight = 22,
                                                                                    .DBColumnMapping = "visitqueuearrivaldatetime",
                                                                                    .fontSetting = New FontSetting() With {.NewFontName = "Arial",
                                                                                                                           .NewFontSize = 14,
                                                                                                                           .NewFontStyle = System.Drawing.FontStyle.Regular,
                                                                                                                           .NewTextAllign = System.Drawing.StringAlignment.Center}}


        ' The template is marked default, visible, editable and internal but not deletable.
        ' TemplateName and InternalName are fixed strings.
        queueRegisteredForInfo.BadgeType = BatchPrintSettings.BadgeTypes.VisitQueueTicket
        queueRegisteredForInfo.TemplateName = "VisitQueueTicket"
        queueRegisteredForInfo.IsVisible = True
        queueRegisteredForInfo.IsDefault = True
        queueRegisteredForInfo.IsDeletable = False
        queueRegisteredForInfo.IsEditable = True
        queueRegisteredForInfo.IsInternalTemplate = True
        queueRegisteredForInfo.InternalName = "__owndefined"
        ' The layout and the print setting get the same printOrientation, so the two agree.
        queueRegisteredForInfo.BadgePrintLayout.printOrientation = 1
        queueRegisteredForInfo.BadgePrintSetting.printOrientation = 1
        ' Seven controls are added from the top of the stack down, so the list order matches the Y
        ' positions.
        queueRegisteredForInfo.BadgePrintSetting.ControlInfoList.Add(ticketFor)
        queueRegisteredForInfo.BadgePrintSetting.ControlInfoList.Add(visit_queue_ticket_number)
        queueRegisteredForInfo.BadgePrintSetting.ControlInfoList.Add(proceedTo)
        queueRegisteredForInfo.BadgePrintSetting.ControlInfoList.Add(visit_queue_category)
        queueRegisteredForInfo.BadgePrintSetting.ControlInfoList.Add(visit_queue_subcategory)
        queueRegisteredForInfo.BadgePrintSetting.ControlInfoList.Add(line)
        queueRegisteredForInfo.BadgePrintSetting.ControlInfoList.Add(visit_queue_arrival_datetime)


        ' The new badge is appended at the end of BadgeList. After a replacement, its position in
        ' the list can differ from the removed badge's position.
        _globalSettings.BadgeList.Add(queueRegisteredForInfo)

        _globalSettings.GlobalVersion = 110
        Return
    End Sub

#End Region

#Region "Upgrade global version 109"
    ''' <summary>
    ''' Adds the invalid ID number message for each visitor language. It sets GlobalVersion to 109
    ''' unconditionally, so calling it after UpgradeGlobalVersion110 would leave the stored version
    ''' lower than before.
    ''' </summary>
    Private Sub UpgradeGlobalVersion109()

        For Each lang As VisitorLanguage In _globalSettings.VisitorScreenLanguage.LanguageList

            ' Same Swedish-or-English split as the other language steps, with one identifier
            ' written in both branches.
            If lang.ID = "_language_id_swe" Then
                lang.SetElementValue("Invalid ID number", "Ogiltigt ID")
            Else
                lang.SetElementValue("Invalid ID number", "Invalid ID")
            End If
        Next

        _globalSettings.GlobalVersion = 109
        Return
    End Sub

#End Region

#Region "Upgrade global version 111"
    ''' <summary>
    ''' Changes queue flags in the local settings. The visit queue module is switched off, and the
    ''' general queue module is switched off unless the simple queue module is active.
    ''' </summary>
    Private Sub UpgradeGlobalVersion111()
        Dim localSettings As SolveZoLocalSettings = LoadLocalSettings()
        ' The If only guards a write of False, so ActivateVisitQueueModule ends up False in every
        ' case.
        If localSettings.ActivateVisitQueueModule = True Then
            localSettings.ActivateVisitQueueModule = False
        End If
        ' For example, simple False with queue True gives queue False. Simple True leaves queue as
        ' it was, which is True if UpgradeGlobalVersion105 ran with the same simple flag.
        If localSettings.ActivateSimpleQueueModule = False Then
            localSettings.ActivateQueueModule = False
        End If
        ' As in UpgradeGlobalVersion105, the version is raised before the local settings are
        ' written.
        _globalSettings.GlobalVersion = 111
        SaveLocalSettings(localSettings)
        Exit Sub
    End Sub


#End Region

#Region "Upgrade global version 112"
    ''' <summary>
    ''' Writes one fixed preset into the parking HTTP setting of every location visitor screen,
    ''' replacing any values configured earlier. It then rebuilds the LocationVisitorScreen list
    ''' from the same items.
    ''' </summary>
    Private Sub UpgradeGlobalVersion112()

        ' The items go into a new list that then replaces the original, so the loop never adds to
        ' or removes from the collection it is enumerating. Only the items' contents change.
        Dim locationVisitorScreenListToSave As LocationVisitorScreenSettings.List = New LocationVisitorScreenSettings.List()

        For Each item As LocationVisitorScreenSettings In _globalSettings.LocationVisitorScreen

            ' Nothing entries get no preset but are still added to the new list below, so the list
            ' keeps its length and order.
            If item IsNot Nothing Then
                ' The URL holds an {identifier} placeholder, while the identifier field further
                ' down is reset to an empty string.
                item.ParkingSystemSetting.ParkingSystemhttpsetting.APIUrl = "http://api.park-it.se/promo-screens/{identifier}"
                ' The user name, password and basic authorization fields are blanked and the
                ' authorization type is set to None, so the preset carries no credentials.
                item.ParkingSystemSetting.ParkingSystemhttpsetting.UserName = ""
                item.ParkingSystemSetting.ParkingSystemhttpsetting.Password = ""
                item.ParkingSystemSetting.ParkingSystemhttpsetting.HttpMethod = "POST"
                item.ParkingSystemSetting.ParkingSystemhttpsetting.ContentType = "application/json"
                item.ParkingSystemSetting.ParkingSystemhttpsetting.ProviderName = "ParkIt"
                item.ParkingSystemSetting.ParkingSystemhttpsetting.httpPAuthorizationType = SMSMailSettings.HTTPAuthorizationTypes.None
                item.ParkingSystemSetting.ParkingSystemhttpsetting.HTTPBasicAuthorizationUserName = ""
                item.ParkingSystemSetting.ParkingSystemhttpsetting.HTTPBasicAuthorizationPassword = ""
                item.ParkingSystemSetting.ParkingSystemhttpsetting.CharSet = ""
                item.ParkingSystemSetting.ParkingSystemhttpsetting.httpBodyType = SMSMailSettings.HTTPBodyTypes.Raw
                ' The raw body is a JSON object with one "input" member whose value is the
                ' #INPUTPARKINGPARAMETER# token. It is split over three lines with
                ' Environment.NewLine: "{", the "input" line, then "}".
                item.ParkingSystemSetting.ParkingSystemhttpsetting.httpBodyRowData = "{" & System.Environment.NewLine &
                """input"":""#INPUTPARKINGPARAMETER#""" & System.Environment.NewLine &
                "}"
                item.ParkingSystemSetting.ParkingSystemhttpsetting.identifier = ""
                ' Car registration number input is switched on, and fixed Swedish success and
                ' failure messages are stored with the preset.
                item.ParkingSystemSetting.ParkingSystemhttpsetting.CarRegistrationNoValue = True
                item.ParkingSystemSetting.ParkingSystemhttpsetting.SuccessMessage = "Din parkeringsbiljett är skapad"
                item.ParkingSystemSetting.ParkingSystemhttpsetting.UnSuccessMessage = "Något gick fel med parkeringsbiljetten, kontakta receptionen"
            End If


            ' Each entry, Nothing or not, is added as the same object that was just updated.
            locationVisitorScreenListToSave.Add(item)
        Next

        ' Assigning the new list replaces the reference held by _globalSettings. This step does
        ' not touch the old list object again.
        _globalSettings.LocationVisitorScreen = locationVisitorScreenListToSave

        ' SyncRowVersion is reset to 0 both on the in-memory settings and through
        ' BsAsyncUpdateGlobalSettingSyncRowVersion.UpdateSyncRowVersion, so both places get the
        ' same value in this step.
        _globalSettings.SyncRowVersion = 0
        BsAsyncUpdateGlobalSettingSyncRowVersion.UpdateSyncRowVersion(0)

        _globalSettings.GlobalVersion = 112
        Exit Sub
    End Sub


#End Region

#Region "Upgrade global version 113"
    ''' <summary>
    ''' If the web import API URL contains either of the two substrings tested below, the whole web
    ''' import setting is moved into ImportHostWEBSettingAzure and the original is reset to empty
    ''' values. Any other URL leaves both settings untouched.
    ''' </summary>
    Private Sub UpgradeGlobalVersion113()

        ' With no ImportHostWEBSetting there is nothing to move, and only the version is raised.
        If _globalSettings.ImportHostWEBSetting IsNot Nothing Then
            ' String.Contains compares case-sensitively, so the same substrings in other letter
            ' case do not match and the setting stays where it is.
            If _globalSettings.ImportHostWEBSetting.APIUrl.Contains("graph") OrElse
                _globalSettings.ImportHostWEBSetting.APIUrl.Contains("microsoft") Then
                ' The reset block below clears exactly the fields copied here. A field added to
                ' the copy but not to the reset would be left in both settings, and a field reset
                ' but not copied would be lost.
                _globalSettings.ImportHostWEBSettingAzure.ImportInterval = _globalSettings.ImportHostWEBSetting.ImportInterval
                _globalSettings.ImportHostWEBSettingAzure.APIUrl = _globalSettings.ImportHostWEBSetting.APIUrl
                _globalSettings.ImportHostWEBSettingAzure.UserName = _globalSettings.ImportHostWEBSetting.UserName
                _globalSettings.ImportHostWEBSettingAzure.Password = _globalSettings.ImportHostWEBSetting.Password
                _globalSettings.ImportHostWEBSettingAzure.HttpMethod = _globalSettings.ImportHostWEBSetting.HttpMethod
                _globalSettings.ImportHostWEBSettingAzure.ContentType = _globalSettings.ImportHostWEBSetting.ContentType
                _globalSettings.ImportHostWEBSettingAzure.CompanyName = _globalSettings.ImportHostWEBSetting.CompanyName
                _globalSettings.ImportHostWEBSettingAzure.ProviderName = _globalSettings.ImportHostWEBSetting.ProviderName
                _globalSettings.ImportHostWEBSettingAzure.httpPAuthorizationType = _globalSettings.ImportHostWEBSetting.httpPAuthorizationType
                _globalSettings.ImportHostWEBSettingAzure.HTTPBasicAuthorizationUserName = _globalSettings.ImportHostWEBSetting.HTTPBasicAuthorizationUserName
                _globalSettings.ImportHostWEBSettingAzure.HTTPBasicAuthorizationPassword = _globalSettings.ImportHostWEBSetting.HTTPBasicAuthorizationPassword
                _globalSettings.ImportHostWEBSettingAzure.CharSet = _globalSettings.ImportHostWEBSetting.CharSet
                _globalSettings.ImportHostWEBSettingAzure.httpBodyType = _globalSettings.ImportHostWEBSetting.httpBodyType
                _globalSettings.ImportHostWEBSettingAzure.httpBodyRowData = _globalSettings.ImportHostWEBSetting.httpBodyRowData
                ' The parameter and group lists are assigned, not rebuilt. Setting the old
                ' properties to Nothing below only changes what the old setting refers to.
                _globalSettings.ImportHostWEBSettingAzure.httpParameterList = _globalSettings.ImportHostWEBSetting.httpParameterList
                _globalSettings.ImportHostWEBSettingAzure.httpGroupList = _globalSettings.ImportHostWEBSetting.httpGroupList
                _globalSettings.ImportHostWEBSettingAzure.FullNameColumnNo = _globalSettings.ImportHostWEBSetting.FullNameColumnNo
                _globalSettings.ImportHostWEBSettingAzure.FullNameExColumnNo = _globalSettings.ImportHostWEBSetting.FullNameExColumnNo
                _globalSettings.ImportHostWEBSettingAzure.EmailColumnNo = _globalSettings.ImportHostWEBSetting.EmailColumnNo
                _globalSettings.ImportHostWEBSettingAzure.PhoneColumnNo = _globalSettings.ImportHostWEBSetting.PhoneColumnNo
                _globalSettings.ImportHostWEBSettingAzure.CellPhoneColumnNo = _globalSettings.ImportHostWEBSetting.CellPhoneColumnNo
                _globalSettings.ImportHostWEBSettingAzure.DepartmentColumnNo = _globalSettings.ImportHostWEBSetting.DepartmentColumnNo
                _globalSettings.ImportHostWEBSettingAzure.LocationColumnNo = _globalSettings.ImportHostWEBSetting.LocationColumnNo
                _globalSettings.ImportHostWEBSettingAzure.CompanyColumnNo = _globalSettings.ImportHostWEBSetting.CompanyColumnNo
                _globalSettings.ImportHostWEBSettingAzure.ExternalIdColumnNo = _globalSettings.ImportHostWEBSetting.ExternalIdColumnNo
                _globalSettings.ImportHostWEBSettingAzure.UserIdColumnNo = _globalSettings.ImportHostWEBSetting.UserIdColumnNo
                _globalSettings.ImportHostWEBSettingAzure.FullNameSourceValue = _globalSettings.ImportHostWEBSetting.FullNameSourceValue
                _globalSettings.ImportHostWEBSettingAzure.EmailSourceValue = _globalSettings.ImportHostWEBSetting.EmailSourceValue
                _globalSettings.ImportHostWEBSettingAzure.PhoneSourceValue = _globalSettings.ImportHostWEBSetting.PhoneSourceValue
                _globalSettings.ImportHostWEBSettingAzure.CellPhoneSourceValue = _globalSettings.ImportHostWEBSetting.CellPhoneSourceValue
                _globalSettings.ImportHostWEBSettingAzure.DepartmentSourceValue = _globalSettings.ImportHostWEBSetting.DepartmentSourceValue
                _globalSettings.ImportHostWEBSettingAzure.LocationSourceValue = _globalSettings.ImportHostWEBSetting.LocationSourceValue
                _globalSettings.ImportHostWEBSettingAzure.CompanySourceValue = _globalSettings.ImportHostWEBSetting.CompanySourceValue
                _globalSettings.ImportHostWEBSettingAzure.ExternalIdSourceValue = _globalSettings.ImportHostWEBSetting.ExternalIdSourceValue
                _globalSettings.ImportHostWEBSettingAzure.UserIdSourceValue = _globalSettings.ImportHostWEBSetting.UserIdSourceValue
                _globalSettings.ImportHostWEBSettingAzure.UseHandlerOfDeletedUsers = _globalSettings.ImportHostWEBSetting.UseHandlerOfDeletedUsers
                _globalSettings.ImportHostWEBSettingAzure.IsDeleteUser = _globalSettings.ImportHostWEBSetting.IsDeleteUser
                _globalSettings.ImportHostWEBSettingAzure.IsDisableUser = _globalSettings.ImportHostWEBSetting.IsDisableUser
                _globalSettings.ImportHostWEBSettingAzure.AddImportedUsersAsUsersOn = _globalSettings.ImportHostWEBSetting.AddImportedUsersAsUsersOn
                _globalSettings.ImportHostWEBSettingAzure.AddAsUserGroupID = _globalSettings.ImportHostWEBSetting.AddAsUserGroupID
                _globalSettings.ImportHostWEBSettingAzure.httpTokenApiUrl = _globalSettings.ImportHostWEBSetting.httpTokenApiUrl
                _globalSettings.ImportHostWEBSettingAzure.httpTokenclinetId = _globalSettings.ImportHostWEBSetting.httpTokenclinetId
                _globalSettings.ImportHostWEBSettingAzure.httpTokenclinetSecret = _globalSettings.ImportHostWEBSetting.httpTokenclinetSecret

                ' The old setting is emptied field by field, so the ImportHostWEBSetting object
                ' itself stays in place.
                _globalSettings.ImportHostWEBSetting.ImportInterval = 0
                _globalSettings.ImportHostWEBSetting.APIUrl = String.Empty
                _globalSettings.ImportHostWEBSetting.UserName = String.Empty
                _globalSettings.ImportHostWEBSetting.Password = String.Empty
                _globalSettings.ImportHostWEBSetting.HttpMethod = String.Empty
                _globalSettings.ImportHostWEBSetting.ContentType = String.Empty
                _globalSettings.ImportHostWEBSetting.CompanyName = String.Empty
                _globalSettings.ImportHostWEBSetting.ProviderName = String.Empty
                ' Enumerated fields go back to None, the interval and group ID to 0, and the flags
                ' to False. Text fields become String.Empty and the two lists become Nothing.
                _globalSettings.ImportHostWEBSetting.httpPAuthorizationType = SMSMailSettings.HTTPAuthorizationTypes.None
                _globalSettings.ImportHostWEBSetting.HTTPBasicAuthorizationUserName = String.Empty
                _globalSettings.ImportHostWEBSetting.HTTPBasicAuthorizationPassword = String.Empty
                _globalSettings.ImportHostWEBSetting.CharSet = String.Empty
                _globalSettings.ImportHostWEBSetting.httpBodyType = SMSMailSettings.HTTPBodyTypes.None
                _globalSettings.ImportHostWEBSetting.httpBodyRowData = String.Empty
                _globalSettings.ImportHostWEBSetting.httpParameterList = Nothing
                _globalSettings.ImportHostWEBSetting.FullNameColumnNo = String.Empty
                _globalSettings.ImportHostWEBSetting.FullNameExColumnNo = String.Empty
                _globalSettings.ImportHostWEBSetting.EmailColumnNo = String.Empty
                _globalSettings.ImportHostWEBSetting.PhoneColumnNo = String.Empty
                _globalSettings.ImportHostWEBSetting.CellPhoneColumnNo = String.Empty
                _globalSettings.ImportHostWEBSetting.DepartmentColumnNo = String.Empty
                _globalSettings.ImportHostWEBSetting.LocationColumnNo = String.Empty
                _globalSettings.ImportHostWEBSetting.CompanyColumnNo = String.Empty
                _globalSettings.ImportHostWEBSetting.ExternalIdColumnNo = String.Empty
                _globalSettings.ImportHostWEBSetting.UserIdColumnNo = String.Empty
                _globalSettings.ImportHostWEBSetting.FullNameSourceValue = String.Empty
                _globalSettings.ImportHostWEBSetting.EmailSourceValue = String.Empty
                _globalSettings.ImportHostWEBSetting.PhoneSourceValue = String.Empty
                _globalSettings.ImportHostWEBSetting.CellPhoneSourceValue = String.Empty
                _globalSettings.ImportHostWEBSetting.DepartmentSourceValue = String.Empty
                _globalSettings.ImportHostWEBSetting.LocationSourceValue = String.Empty
                _globalSettings.ImportHostWEBSetting.CompanySourceValue = String.Empty
                _globalSettings.ImportHostWEBSetting.ExternalIdSourceValue = String.Empty
                _globalSettings.ImportHostWEBSetting.UserIdSourceValue = String.Empty
                _globalSettings.ImportHostWEBSetting.UseHandlerOfDeletedUsers = False
                _globalSettings.ImportHostWEBSetting.IsDeleteUser = False
                _globalSettings.ImportHostWEBSetting.IsDisableUser = False
                _globalSettings.ImportHostWEBSetting.AddImportedUsersAsUsersOn = False
                _globalSettings.ImportHostWEBSetting.AddAsUserGroupID = 0
                _globalSettings.ImportHostWEBSetting.httpTokenApiUrl = String.Empty
                _globalSettings.ImportHostWEBSetting.httpTokenclinetId = String.Empty
                _globalSettings.ImportHostWEBSetting.httpTokenclinetSecret = String.Empty
                _globalSettings.ImportHostWEBSetting.httpGroupList = Nothing
            End If
        End If

        ' The version is raised whether or not any settings were moved.
        _globalSettings.GlobalVersion = 113
        Exit Sub
    End Sub


#End Region

#Region "Upgrade global version 114"
    ''' <summary>
    ''' Records the name of the machine that runs this upgrade as SyncPcName. Running the step on
    ''' another machine would store that machine's name instead.
    ''' </summary>
    Private Sub UpgradeGlobalVersion114()
        _globalSettings.SyncPcName = My.Computer.Name
        _globalSettings.GlobalVersion = 114
        Exit Sub
    End Sub


#End Region

#Region "Upgrade global version 116"
    ''' <summary>
    ''' Adds the text for the background sync message. Both translations keep the literal token
    ''' PCNAME, so code that replaces that token finds it in either language.
    ''' </summary>
    Private Sub UpgradeGlobalVersion116()
        ' Same split as the other language steps: Swedish for "_language_id_swe", English for
        ' every other language.
        For Each lang As VisitorLanguage In _globalSettings.VisitorScreenLanguage.LanguageList
            If lang.ID = "_language_id_swe" Then
                lang.SetElementValue("Mobile cloud sync is not running, check pc PCNAME", "Bakgrundstjänster körs ej, pc som är angiven för bakgrundstjänster är: PCNAME")
            Else
                lang.SetElementValue("Mobile cloud sync is not running, check pc PCNAME", "Background services is not running, current pc for sync is: PCNAME")
            End If
        Next

        ' The version assignment comes last, so it is reached only after every language has been
        ' updated.
        _globalSettings.GlobalVersion = 116
        Exit Sub
    End Sub

#End Region
End Class
