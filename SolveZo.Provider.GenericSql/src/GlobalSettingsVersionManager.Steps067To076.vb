' Brings the stored global settings forward one version at a time, from 67 to 76. Each step edits
' the shared _globalSettings object in place and then writes its own number into GlobalVersion.
' Most steps walk VisitorScreenLanguage.LanguageList and, through SetElementValue, write localized
' kiosk texts or assign flag images for each language. They pick entries by ID, or from step 70 on
' by ID or by the entry's Code element. Step 68 instead loads, edits and saves GDPR settings
' through LoadGDPRSettings and SaveGDPRSettings, and step 72 rewrites Active Directory paths in
' ADSList. Later steps build on earlier ones: step 74 writes the German Code that step 76 can
' match on, and step 75 adds the Austrian entry that step 76 gives a flag.
Imports SolveZo.BusinessObjects



Partial Public Class GlobalSettingsVersionManager

    ''' <summary>
    ''' Writes the value for the key You are not logged in! into the five built-in languages,
    ''' matching entries only by ID, so an entry with any other ID is left as it is.
    ''' </summary>
    Private Sub UpgradeGlobalVersion67()

        ' change default login screen text


        For Each la As VisitorLanguage In _globalSettings.VisitorScreenLanguage.LanguageList
            ' The checks are separate If blocks rather than ElseIf, but each one compares the same
            ' ID against a different literal, so at most one block fires for a given entry.
            If la.ID = "_language_id_eng" Then
                ' For English the key and the value are the same string, so the lookup key is also
                ' the text shown.
                la.SetElementValue("You are not logged in!", "You are not logged in!")
            End If
            If la.ID = "_language_id_swe" Then
                la.SetElementValue("You are not logged in!", "Du är inte inloggad!")
            End If
            If la.ID = "_language_id_no" Then
                la.SetElementValue("You are not logged in!", "Du er ikke innlogget!")
            End If
            If la.ID = "_language_id_den" Then
                la.SetElementValue("You are not logged in!", "Du er ikke logget ind!")
            End If
            ' UpgradeGlobalVersion74 later writes a different German sentence under this same key.
            If la.ID = "_language_id_ger" Then
                la.SetElementValue("You are not logged in!", "Du bist nicht eingeloggt!")
            End If

        Next

        ' The version is written only after the loop finishes, so if SetElementValue throws
        ' partway through, the version stays below 67.
        _globalSettings.GlobalVersion = 67
    End Sub

    ''' <summary>
    ''' Adjusts prebooked visitor retention in the GDPR settings, which this step reaches through
    ''' LoadGDPRSettings and SaveGDPRSettings instead of through _globalSettings.
    ''' </summary>
    Private Sub UpgradeGlobalVersion68()

        Dim gdpr As GDPRSettings = LoadGDPRSettings()
        ' Hours are cleared first so the result depends only on the day count. With
        ' DeletePrebookedVisitorDays at 0 the hours become 2; with any other day count, for
        ' example 30, the hours end at 0.
        gdpr.DeletePrebookedVisitorHours = 0
        If gdpr.DeletePrebookedVisitorDays = 0 Then gdpr.DeletePrebookedVisitorHours = 2
        ' The edits exist only on the local object until this call, and saving happens before the
        ' version is written.
        SaveGDPRSettings(gdpr)
        _globalSettings.GlobalVersion = 68
    End Sub

    ''' <summary>
    ''' Adds the three card activation texts. Only Swedish gets its own wording; English, Norwegian,
    ''' Danish and German all receive the English sentences as their values.
    ''' </summary>
    Private Sub UpgradeGlobalVersion69()

        ' Matching here is by ID alone, like step 67.
        For Each la As VisitorLanguage In _globalSettings.VisitorScreenLanguage.LanguageList
            If la.ID = "_language_id_eng" Then
                la.SetElementValue("Card activation", "Card activation")
                ' The key is the whole English sentence, so any lookup must use exactly this
                ' spelling, including its capital To.
                la.SetElementValue("Activate your pass card in RFID reader To the right. Wait for green light before remove card.", "Activate your pass card in RFID reader To the right. Wait for green light before remove card. ")
                la.SetElementValue("Please try again !", "Please try again !")
            End If
            If la.ID = "_language_id_swe" Then
                la.SetElementValue("Card activation", "Aktivera kort")
                la.SetElementValue("Activate your pass card in RFID reader To the right. Wait for green light before remove card.", "Aktivera till kort i läsaren här bredvid, vänta på grönt ljust innan kortet avlägsnas.")
                la.SetElementValue("Please try again !", "Aktiverades ej, försök igen!")
            End If
            If la.ID = "_language_id_no" Then
                la.SetElementValue("Card activation", "Card activation")
                la.SetElementValue("Activate your pass card in RFID reader To the right. Wait for green light before remove card.", "Activate your pass card in RFID reader To the right. Wait for green light before remove card. ")
                la.SetElementValue("Please try again !", "Please try again !")
            End If
            If la.ID = "_language_id_den" Then
                la.SetElementValue("Card activation", "Card activation")
                la.SetElementValue("Activate your pass card in RFID reader To the right. Wait for green light before remove card.", "Activate your pass card in RFID reader To the right. Wait for green light before remove card. ")
                la.SetElementValue("Please try again !", "Please try again !")
            End If
            If la.ID = "_language_id_ger" Then
                la.SetElementValue("Card activation", "Card activation")
                la.SetElementValue("Activate your pass card in RFID reader To the right. Wait for green light before remove card.", "Activate your pass card in RFID reader To the right. Wait for green light before remove card. ")
                la.SetElementValue("Please try again !", "Please try again !")
            End If
        Next

        ' Written after all five language blocks have been applied.
        _globalSettings.GlobalVersion = 69
    End Sub

    ''' <summary>
    ''' From this step on, entries match on ID or on their Code element, so a Swedish entry with a
    ''' different ID is still reached when its Code is swe.
    ''' </summary>
    Private Sub UpgradeGlobalVersion70()

        For Each la As VisitorLanguage In _globalSettings.VisitorScreenLanguage.LanguageList
            If la.ID = "_language_id_swe" OrElse la.GetElementValue("Code") = "swe" Then
                ' Only the Swedish Emergency text is set here; the other languages keep whatever
                ' Emergency value they already held.
                la.SetElementValue("Emergency", "För utrymningslista tryck F11")
            End If

        Next

        ' Stamped after the loop, as in the other steps.
        _globalSettings.GlobalVersion = 70
    End Sub

    ''' <summary>
    ''' Under the same key, writes a reworded Swedish card activation sentence that replaces the
    ''' value UpgradeGlobalVersion69 stored when that step ran.
    ''' </summary>
    Private Sub UpgradeGlobalVersion71()

        For Each la As VisitorLanguage In _globalSettings.VisitorScreenLanguage.LanguageList
            If la.ID = "_language_id_swe" OrElse la.GetElementValue("Code") = "swe" Then
                ' The key must be the exact English sentence used in step 69 so that this call
                ' overwrites that entry rather than adding a new one.
                la.SetElementValue("Activate your pass card in RFID reader To the right. Wait for green light before remove card.", "Aktivera ditt kort i läsaren här bredvid, vänta på grönt ljust innan kortet avlägsnas")
            End If
        Next

        ' Marks the reworded Swedish text as applied.
        _globalSettings.GlobalVersion = 71
    End Sub

    ''' <summary>
    ''' For each Active Directory entry in ADSList, makes the stored OU paths relative to the server
    ''' by removing the LDAP prefix. If no LDAP root path is set yet, it derives one from the OU
    ''' list. Entries with any other DirectoryType are left untouched.
    ''' </summary>
    Private Sub UpgradeGlobalVersion72()

        For Each adSetting As ADSetting In _globalSettings.ADSList
            If adSetting.DirectoryType = DirectoryTypes.ActiveDirectory Then
                For Each i As DirectoryClass In adSetting.OUList
                    i.DirectoryPath = i.DirectoryPath.Replace(String.Format("LDAP://{0}/", adSetting.DomainName), "")
                Next

                ' AvailableOUList gets the same stripping, so both lists hold paths in the same
                ' relative form.
                For Each i As DirectoryClass In adSetting.AvailableOUList
                    i.DirectoryPath = i.DirectoryPath.Replace(String.Format("LDAP://{0}/", adSetting.DomainName), "")
                Next

                ' The stripping loops run first so the root is taken from relative paths. A path
                ' with no ,DC part becomes the root whole, and if it were still unstripped the
                ' LDAP prefix would end up in the root.
                If adSetting.LdapRootPath = String.Empty Then

                    For Each i As DirectoryClass In adSetting.OUList
                        ' Only OUList is searched for the root; AvailableOUList plays no part in
                        ' it.
                        Dim ouPath As String = i.DirectoryPath
                        ' IndexOf returns -1 when the path has no ",DC" part, so dcIndex + 1 is 0
                        ' and the whole path becomes the root. For "OU=Sales,DC=corp,DC=local",
                        ' dcIndex is 8 and the root becomes "DC=corp,DC=local".
                        Dim dcIndex As Integer = ouPath.IndexOf(",DC")

                        ' An empty path would give an empty root, so it is skipped and the loop
                        ' moves on to the next OU.
                        If ouPath.Length > 0 Then

                            ' The start is dcIndex + 1 and the length runs to the end of the
                            ' string, so the comma before the first DC is dropped and everything
                            ' after it is kept.
                            adSetting.LdapRootPath = ouPath.Substring(dcIndex + 1, ouPath.Length - dcIndex - 1)

                            ' The first non-empty OU path decides the root. Later OUs never change
                            ' it, even if they sit under other domain components.
                            Exit For

                        End If
                    Next

                End If
            End If
        Next

        ' Written once, after every directory entry has been processed.
        _globalSettings.GlobalVersion = 72

    End Sub

    ''' <summary>
    ''' Adds HelpMessage and HelpButton texts. Only Swedish gets its own wording; the other four
    ''' languages get the same English texts.
    ''' </summary>
    Private Sub UpgradeGlobalVersion73()

        ' An entry is updated if either its ID is one of the built-in ones or its Code element
        ' holds the matching code.
        For Each la As VisitorLanguage In _globalSettings.VisitorScreenLanguage.LanguageList
            If la.ID = "_language_id_swe" OrElse la.GetElementValue("Code") = "swe" Then
                la.SetElementValue("HelpMessage", "Hjälpmeddelande")
                la.SetElementValue("HelpButton", "Hjälp")
            End If
            If la.ID = "_language_id_eng" OrElse la.GetElementValue("Code") = "eng" Then
                la.SetElementValue("HelpMessage", "Help Message !")
                la.SetElementValue("HelpButton", "Help")
            End If
            If la.ID = "_language_id_no" OrElse la.GetElementValue("Code") = "no" Then
                la.SetElementValue("HelpMessage", "Help Message !")
                la.SetElementValue("HelpButton", "Help")
            End If
            If la.ID = "_language_id_den" OrElse la.GetElementValue("Code") = "de" Then
                la.SetElementValue("HelpMessage", "Help Message !")
                la.SetElementValue("HelpButton", "Help")
            End If

            If la.ID = "_language_id_ger" OrElse la.GetElementValue("Code") = "ger" Then
                la.SetElementValue("HelpMessage", "Help Message !")
                la.SetElementValue("HelpButton", "Help")
            End If

        Next

        ' Stamped after the help texts are in place for every matched entry.
        _globalSettings.GlobalVersion = 73
    End Sub

    ''' <summary>
    ''' Gives the German entry its full set of kiosk texts, including the keys added in steps 67 and
    ''' 69, and assigns its flag image. An entry matches when its ID is the German one or its Code
    ''' is already ger.
    ''' </summary>
    Private Sub UpgradeGlobalVersion74()


        For Each la As VisitorLanguage In _globalSettings.VisitorScreenLanguage.LanguageList
            If la.ID = "_language_id_ger" OrElse la.GetElementValue("Code") = "ger" Then
                ' UpgradeGlobalVersion75 repeats this same list of keys and texts for the Austrian
                ' entry; only the ID, Code and flag differ there.
                la.SetElementValue("Host", "Ansprechpartner")
                la.SetElementValue("LoginButton", "Anmelden")
                la.SetElementValue("LogoutButton", "Abmelden")
                la.SetElementValue("ClearformButton", "Zurücksetzen")
                la.SetElementValue("LoginMultipleCheck", "Mehrere Personen des selben Unternehmens anmelden")
                la.SetElementValue("VisitorCompany", "Unternehmen")
                la.SetElementValue("VisitorName", "Name")
                la.SetElementValue("WebCamInfo", "Wenn Sie den Anmelde-Button drücken, wird Ihr Foto erstellt")
                la.SetElementValue("PreviousButton", "Zurück")
                la.SetElementValue("NextButton", "Weiter")
                la.SetElementValue("FinishButton", "Ende")
                la.SetElementValue("StartButton", "Start")
                la.SetElementValue("PrebookedVisitors", "Vorregistrierte Besucher")
                la.SetElementValue("NewVisitorCbItem", "Als neuer Besucher anmelden")
                la.SetElementValue("NewVisitorCbItemChooseName", "Name wählen")
                la.SetElementValue("Question Number :", "Frage Nummer:")
                la.SetElementValue("Emergency", "Notfallliste F11 drücken")
                la.SetElementValue("PrintingBadgeDialogText", "Besucherkarte wird ausgedruckt")
                la.SetElementValue("PrintingParkingBadgeDialogText", "Parkkarte wird ausgedruckt")
                la.SetElementValue("HostImageSuggestionText", "Vorschlag Ansprechpartner")
                la.SetElementValue("VisitorNotAllowedDialogText", "Sie können nicht angemeldet werden, bitte kontaktieren Sie den Administrator")
                la.SetElementValue("VisitorIDNumber", "ID Nummer")
                la.SetElementValue("VisitorTelephone", "Besucher Tel.")
                la.SetElementValue("VisitorCellPhone", "Besucher Mobiltel.")
                la.SetElementValue("VisitorEmailID", "Besucher Email")
                la.SetElementValue("VisitorDescription", "Besucher Beschreibung")
                la.SetElementValue("VisitorDepartment", "Besucher Abtielung")
                la.SetElementValue("VisitorLocation", "Besucher Wohnort")
                la.SetElementValue("VisitorCitizenship", "Besucher Staatsangehörigkeit")
                la.SetElementValue("VisitorCarRegistrationNo", "Besucher KFZ-Kennzeichen")
                la.SetElementValue("VisitorIDNumberExist", "Diese ID Nummer existiert bereits")
                la.SetElementValue("VisitorIDNumberEnterOrScan", "Geben Sie Ihre ID Nummer ein oder scannen Sie Ihre ID Karte")
                la.SetElementValue("VisitorIDNumberNotFound", "Ihre ID Nummer konnte in der Datenbank nicht gefunden werden. Bitte kontaktieren Sie Ihren Ansprechpartner")
                la.SetElementValue("FingerScanPromptDialogHeaderText", "Fingerabdruck Scan")
                la.SetElementValue("FingerScanPromptDialogInfoText", "Legen Sie Ihren Finger auf den Fingerabdruck Scanner. Beim nächsten Login müssen Sie nur mehr Ihren Finger auf den Scanner legen, um sich anzumelden.")
                la.SetElementValue("FingerScanPromptDialogCloseText", "Formular wird geschlossen")
                la.SetElementValue("FailureTextFingerScanningPromptText", "Speichern des Fingerabdrucks fehlgeschlagen")
                la.SetElementValue("FailLogonWithoutScanFingerPromptText", "Sie können nicht angemeldet werden, ohne Ihren Fingerabdruck zu scannen")
                la.SetElementValue("ClickHereToCloseNowText", "Klicken Sie hier, um den Vorgang zu beenden")
                la.SetElementValue("FingerScanActivactionText", "Fingerabdruck Scan ist aktiviert. Wenn Sie sich bereits registriert haben, müssen Sie nur mehr Ihren Finger auf den Scanner legen, um sich an diesem System anzumelden")
                la.SetElementValue("AlreadyScannedIDNumberDialogText", "Sie haben Ihre ID Card schon gescannt")
                la.SetElementValue("SignHere", "Hier anmelden:")
                la.SetElementValue("SignClear", "Löschen")
                la.SetElementValue("SignCancel", "Abbrechen")
                la.SetElementValue("SignNext", "Weiter")
                la.SetElementValue("SignInfoText", "Anmelden mit Maus- oder Touchpad")
                la.SetElementValue("EmployeeNo", "Mitarbeiter No.")
                la.SetElementValue("CheckIn", "Anmelden")
                la.SetElementValue("CheckOut", "Abmelden")
                la.SetElementValue("ElemId_DetailsButton", "Details")
                la.SetElementValue("StaffPressNameToSignIn", "Name drücken, um sich anzumelden")
                la.SetElementValue("StaffListSearch", "Suchen")
                la.SetElementValue("StaffCheckInOut", "An-/Abmelden")
                la.SetElementValue("StaffMyLogsHistory", "Meine Anmeldehistorie")
                la.SetElementValue("StaffAttendanceList", "Teilnehmerliste")
                la.SetElementValue("StaffMyDetails", "Meine Details")
                la.SetElementValue("EmergencyListActivation", "NOTFALL AKTIVIERUNG")
                la.SetElementValue("EmergencyListExit", "ENDE")
                la.SetElementValue("EmergencyListPrintACopy", "KOPIE DRUCKEN")
                ' Writing Code as ger means a German entry found by ID now also carries the code
                ' that the Code-based checks in UpgradeGlobalVersion76 look for.
                la.SetElementValue("Code", "ger")

                la.SetElementValue("ElemId_StaffButton", "Mitarbeiter")
                la.SetElementValue("ElemId_VisitorButton", "Besucher")
                la.SetElementValue("ElemId_CallButton", "Anruf")
                la.SetElementValue("BackButton", "Zurück")
                la.SetElementValue("ElemId_ManuallyCheckoutEnterFirstAndLastName", "Name (Vor- und Nachname angeben)")
                la.SetElementValue("ShowMessageForDoNotLoginVisitorIfPrebookedBadgeIsPrinted", "Sie sind im System vorregistriert. Bitte wenden Sie sich für weitere Informationen an die Rezeption.")
                la.SetElementValue("CloseButton", "Schließen")
                la.SetElementValue("AgreeButton", "Zustimmen")
                la.SetElementValue("DisagreeButton", "Ablehnen")
                la.SetElementValue("EmailForGDPRText", "Mailadresse für DSGVO-Informationen")
                la.SetElementValue("HelpTextLabel", "Wird beim Schließen gesendet")
                ' These three keys keep their own names as values.
                la.SetElementValue("SolveZo", "SolveZo")
                la.SetElementValue("EasyVisit", "EasyVisit")
                la.SetElementValue("ConnectVisit", "ConnectVisit")


                la.SetElementValue("WebCamHeaderTextLable", "Schauen Sie in die Kamera über diesem Text")
                la.SetElementValue("WebCamPhotoTakenInSecTextLable", "Das Foto wird in 10 Sekunden gemacht")
                la.SetElementValue("WebCamConfirmationTextLable", "Möchten Sie das Foto akzeptieren?")
                la.SetElementValue("WebCamRetakeButton", "NEUES FOTO")
                la.SetElementValue("WebCamNextButton", "WEITER")

                ' You are not logged in! here replaces the German value written in
                ' UpgradeGlobalVersion67, while the card activation keys from step 69 are written
                ' again with their English values.
                la.SetElementValue("Get ticket here!", "Ticket hier abholen!")
                la.SetElementValue("You are not logged in!", "Sie sind nicht eingeloggt!")
                la.SetElementValue("Card activation", "Card activation")
                la.SetElementValue("Activate your pass card in RFID reader To the right. Wait for green light before remove card.", "Activate your pass card in RFID reader To the right. Wait for green light before remove card. ")
                la.SetElementValue("Please try again !", "Please try again !")

                ' UpgradeGlobalVersion76 assigns this same flag_ge resource to German again.
                la.LanguageFlag = My.Resources.Resources.flag_ge


            End If
        Next

        ' Marks the German text set as applied.
        _globalSettings.GlobalVersion = 74
    End Sub

    ''' <summary>
    ''' Creates a new Austrian language entry rather than editing an existing one. It uses the same
    ''' keys and German texts that the German entry gets in UpgradeGlobalVersion74, but with its own
    ''' ID, Code and flag.
    ''' </summary>
    Private Sub UpgradeGlobalVersion75()

        Dim la As VisitorLanguage = New VisitorLanguage

        la.ID = "_language_id_aus"
        la.LanguageDisplayName = "Austria"

        ' The new entry is created with IsVisibleAtKiosk set to False, and nothing in these steps
        ' sets it to True.
        la.IsVisibleAtKiosk = False

        la.SetElementValue("Host", "Ansprechpartner")
        la.SetElementValue("LoginButton", "Anmelden")
        la.SetElementValue("LogoutButton", "Abmelden")
        la.SetElementValue("ClearformButton", "Zurücksetzen")
        la.SetElementValue("LoginMultipleCheck", "Mehrere Personen des selben Unternehmens anmelden")
        la.SetElementValue("VisitorCompany", "Unternehmen")
        la.SetElementValue("VisitorName", "Name")
        la.SetElementValue("WebCamInfo", "Wenn Sie den Anmelde-Button drücken, wird Ihr Foto erstellt")
        la.SetElementValue("PreviousButton", "Zurück")
        la.SetElementValue("NextButton", "Weiter")
        la.SetElementValue("FinishButton", "Ende")
        la.SetElementValue("StartButton", "Start")
        la.SetElementValue("PrebookedVisitors", "Vorregistrierte Besucher")
        la.SetElementValue("NewVisitorCbItem", "Als neuer Besucher anmelden")
        la.SetElementValue("NewVisitorCbItemChooseName", "Name wählen")
        la.SetElementValue("Question Number :", "Frage Nummer:")
        la.SetElementValue("Emergency", "Notfallliste F11 drücken")
        la.SetElementValue("PrintingBadgeDialogText", "Besucherkarte wird ausgedruckt")
        la.SetElementValue("PrintingParkingBadgeDialogText", "Parkkarte wird ausgedruckt")
        la.SetElementValue("HostImageSuggestionText", "Vorschlag Ansprechpartner")
        la.SetElementValue("VisitorNotAllowedDialogText", "Sie können nicht angemeldet werden, bitte kontaktieren Sie den Administrator")
        la.SetElementValue("VisitorIDNumber", "ID Nummer")
        la.SetElementValue("VisitorTelephone", "Besucher Tel.")
        la.SetElementValue("VisitorCellPhone", "Besucher Mobiltel.")
        la.SetElementValue("VisitorEmailID", "Besucher Email")
        la.SetElementValue("VisitorDescription", "Besucher Beschreibung")
        la.SetElementValue("VisitorDepartment", "Besucher Abtielung")
        la.SetElementValue("VisitorLocation", "Besucher Wohnort")
        la.SetElementValue("VisitorCitizenship", "Besucher Staatsangehörigkeit")
        la.SetElementValue("VisitorCarRegistrationNo", "Besucher KFZ-Kennzeichen")

        la.SetElementValue("VisitorIDNumberExist", "Diese ID Nummer existiert bereits")
        la.SetElementValue("VisitorIDNumberEnterOrScan", "Geben Sie Ihre ID Nummer ein oder scannen Sie Ihre ID Karte")
        la.SetElementValue("VisitorIDNumberNotFound", "Ihre ID Nummer konnte in der Datenbank nicht gefunden werden. Bitte kontaktieren Sie Ihren Ansprechpartner")


        la.SetElementValue("FingerScanPromptDialogHeaderText", "Fingerabdruck Scan")
        la.SetElementValue("FingerScanPromptDialogInfoText", "Legen Sie Ihren Finger auf den Fingerabdruck Scanner. Beim nächsten Login müssen Sie nur mehr Ihren Finger auf den Scanner legen, um sich anzumelden.")
        la.SetElementValue("FingerScanPromptDialogCloseText", "Formular wird geschlossen")
        la.SetElementValue("FailureTextFingerScanningPromptText", "Speichern des Fingerabdrucks fehlgeschlagen")
        la.SetElementValue("FailLogonWithoutScanFingerPromptText", "Sie können nicht angemeldet werden, ohne Ihren Fingerabdruck zu scannen")
        la.SetElementValue("ClickHereToCloseNowText", "Klicken Sie hier, um den Vorgang zu beenden")
        la.SetElementValue("FingerScanActivactionText", "Fingerabdruck Scan ist aktiviert. Wenn Sie sich bereits registriert haben, müssen Sie nur mehr Ihren Finger auf den Scanner legen, um sich an diesem System anzumelden")
        la.SetElementValue("AlreadyScannedIDNumberDialogText", "Sie haben Ihre ID Card schon gescannt")

        'SingleSignPromptDialog controls
        la.SetElementValue("SignHere", "Hier anmelden:")
        la.SetElementValue("SignClear", "Löschen")
        la.SetElementValue("SignCancel", "Abbrechen")
        la.SetElementValue("SignNext", "Weiter")
        la.SetElementValue("SignInfoText", "Anmelden mit Maus- oder Touchpad")


        ' staff panel 
        la.SetElementValue("EmployeeNo", "Mitarbeiter No.")
        la.SetElementValue("CheckIn", "Anmelden")
        la.SetElementValue("CheckOut", "Abmelden")
        la.SetElementValue("ElemId_DetailsButton", "Details")
        la.SetElementValue("StaffPressNameToSignIn", "Name drücken, um sich anzumelden")
        la.SetElementValue("StaffListSearch", "Suchen")
        la.SetElementValue("StaffCheckInOut", "An-/Abmelden")
        la.SetElementValue("StaffMyLogsHistory", "Meine Anmeldehistorie")
        la.SetElementValue("StaffAttendanceList", "Teilnehmerliste")
        la.SetElementValue("StaffMyDetails", "Meine Details")

        ' emergency list 

        la.SetElementValue("EmergencyListActivation", "NOTFALL AKTIVIERUNG")
        la.SetElementValue("EmergencyListExit", "ENDE")
        la.SetElementValue("EmergencyListPrintACopy", "KOPIE DRUCKEN")

        ' Code aus is the value UpgradeGlobalVersion76 checks alongside the ID, so the two must
        ' stay the same.
        la.SetElementValue("Code", "aus")

        la.SetElementValue("ElemId_StaffButton", "Mitarbeiter")
        la.SetElementValue("ElemId_VisitorButton", "Besucher")
        la.SetElementValue("ElemId_CallButton", "Anruf")
        la.SetElementValue("BackButton", "Zurück")
        la.SetElementValue("ElemId_ManuallyCheckoutEnterFirstAndLastName", "Name (Vor- und Nachname angeben)")
        la.SetElementValue("ShowMessageForDoNotLoginVisitorIfPrebookedBadgeIsPrinted", "Sie sind im System vorregistriert. Bitte wenden Sie sich für weitere Informationen an die Rezeption.")
        la.SetElementValue("CloseButton", "Schließen")
        la.SetElementValue("AgreeButton", "Zustimmen")
        la.SetElementValue("DisagreeButton", "Ablehnen")
        la.SetElementValue("EmailForGDPRText", "Mailadresse für DSGVO-Informationen")
        la.SetElementValue("HelpTextLabel", "Wird beim Schließen gesendet")
        la.SetElementValue("SolveZo", "SolveZo")
        la.SetElementValue("EasyVisit", "EasyVisit")
        la.SetElementValue("ConnectVisit", "ConnectVisit")

        'WebCamScreen Controls
        la.SetElementValue("WebCamHeaderTextLable", "Schauen Sie in die Kamera über diesem Text")
        la.SetElementValue("WebCamPhotoTakenInSecTextLable", "Das Foto wird in 10 Sekunden gemacht")
        la.SetElementValue("WebCamConfirmationTextLable", "Möchten Sie das Foto akzeptieren?")
        la.SetElementValue("WebCamRetakeButton", "NEUES FOTO")
        la.SetElementValue("WebCamNextButton", "WEITER")

        la.SetElementValue("Get ticket here!", "Ticket hier abholen!")
        la.SetElementValue("You are not logged in!", "Sie sind nicht eingeloggt!")
        la.SetElementValue("Card activation", "Card activation")
        la.SetElementValue("Activate your pass card in RFID reader To the right. Wait for green light before remove card.", "Activate your pass card in RFID reader To the right. Wait for green light before remove card. ")
        la.SetElementValue("Please try again !", "Please try again !")

        ' The flag is set before the entry joins the list; UpgradeGlobalVersion76 assigns the same
        ' flag_aus resource again.
        la.LanguageFlag = My.Resources.Resources.flag_aus

        ' The entry becomes part of the shared settings only through this append, made after all
        ' of its texts and its flag are set.
        _globalSettings.VisitorScreenLanguage.LanguageList.Add(la)

        ' Stamped once the Austrian entry is in the list.
        _globalSettings.GlobalVersion = 75
    End Sub

    ''' <summary>
    ''' Assigns a flag image to each of the six known languages, matched by ID or Code; an entry
    ''' that matches none of them keeps its current flag.
    ''' </summary>
    Private Sub UpgradeGlobalVersion76()

        For Each la As VisitorLanguage In _globalSettings.VisitorScreenLanguage.LanguageList
            If la.ID = "_language_id_swe" OrElse la.GetElementValue("Code") = "swe" Then
                la.LanguageFlag = My.Resources.Resources.flag_swe
            End If
            If la.ID = "_language_id_eng" OrElse la.GetElementValue("Code") = "eng" Then
                la.LanguageFlag = My.Resources.Resources.flag_gbr
            End If
            If la.ID = "_language_id_no" OrElse la.GetElementValue("Code") = "no" Then
                la.LanguageFlag = My.Resources.Resources.flag_no
            End If
            If la.ID = "_language_id_den" OrElse la.GetElementValue("Code") = "de" Then
                la.LanguageFlag = My.Resources.Resources.flag_dk
            End If
            If la.ID = "_language_id_ger" OrElse la.GetElementValue("Code") = "ger" Then
                la.LanguageFlag = My.Resources.Resources.flag_ge
            End If
            ' This matches the Austrian entry added in UpgradeGlobalVersion75, by its ID
            ' _language_id_aus or its Code aus.
            If la.ID = "_language_id_aus" OrElse la.GetElementValue("Code") = "aus" Then
                la.LanguageFlag = My.Resources.Resources.flag_aus
            End If
        Next
        ' Ends this sequence of steps at version 76.
        _globalSettings.GlobalVersion = 76

    End Sub

End Class
