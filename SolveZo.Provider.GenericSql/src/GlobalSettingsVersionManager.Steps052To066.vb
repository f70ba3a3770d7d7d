' Upgrade steps 52 to 66 for the shared global settings held in _globalSettings. Each
' UpgradeGlobalVersionNN method edits that object in place and then writes its own number into
' GlobalVersion, so the stored version shows the last step that completed. Several steps depend on
' the ones before them. Steps 54 and 55 replace texts written by step 53, and steps 60, 65 and 66
' target the language IDs that step 59 adds. Steps 52, 56 and 58 read the location list through a
' service call, while 58, 61 and 62 also read or write local settings.
Imports SolveZo.BusinessObjects

Partial Public Class GlobalSettingsVersionManager


#Region " Members "

#End Region

  ''' <summary>
  ''' Derives the new per-location "activate confirm" switches from existing data. A channel counts
  ''' as active when its message body already has text.
  ''' </summary>
  Private Sub UpgradeGlobalVersion52()
    ' The location list is fetched fresh from the location service, so the loop covers every
    ' location that service returns rather than only those that already have messaging settings.
    Dim bsList As New BusinessServices.BsLocationGetList
    Dim session As New Alnovik.BusinessServices.ServiceSession
    session.ExecuteDataContextService(bsList)
    Dim localList As Location.List = bsList.Result
    For Each location As Location In localList
      ' FirstOrDefault takes the first visitor messaging setting whose LocationID equals this
      ' location's number. Nothing is returned when none exists, and that location is skipped for
      ' this list.
      Dim visitorMessage As MessagingSetting = (From s In _globalSettings.VisitorMessagingSettings Where s.LocationID = location.ID.Number).FirstOrDefault
      If Not visitorMessage Is Nothing Then
        ' String.IsNullOrEmpty treats both Nothing and "" as empty. For example, a body of
        ' "Welcome" gives True and an empty body gives False.
        visitorMessage.MailSettings.ActivateConfirmVisitorMail = Not String.IsNullOrEmpty(visitorMessage.MailSettings.MessageBody)
        visitorMessage.SMSMailSettings.ActivateConfirmVisitorSMS = Not String.IsNullOrEmpty(visitorMessage.SMSMailSettings.MessageBody)
      End If

      Dim hostmessage As MessagingSetting = (From s In _globalSettings.HostMessagingSettings Where s.LocationID = location.ID.Number).FirstOrDefault
      If Not hostmessage Is Nothing Then
        hostmessage.MailSettings.ActivateConfirmHostMail = Not String.IsNullOrEmpty(hostmessage.MailSettings.MessageBody)
        hostmessage.SMSMailSettings.ActivateConfirmHostSMS = Not String.IsNullOrEmpty(hostmessage.SMSMailSettings.MessageBody)
      End If

      ' Alert recipient settings only get their mail switch derived here, and that switch is the
      ' ActivateConfirmVisitorMail property. No SMS switch is set for this list.
      Dim alertMessage As MessagingSetting = (From s In _globalSettings.AlertRecipientMessagingSettings Where s.LocationID = location.ID.Number).FirstOrDefault
      If Not alertMessage Is Nothing Then
        alertMessage.MailSettings.ActivateConfirmVisitorMail = Not String.IsNullOrEmpty(alertMessage.MailSettings.MessageBody)
      End If
    Next


    ' The version is written only after every location has been processed, so an exception inside
    ' the loop leaves GlobalVersion at its previous value.
    _globalSettings.GlobalVersion = 52
  End Sub

  ''' <summary>
  ''' Sets the ClearformButton text for three language IDs. Any other language in the list is left
  ''' unchanged.
  ''' </summary>
  Private Sub UpgradeGlobalVersion53()

    For Each language As VisitorLanguage In _globalSettings.VisitorScreenLanguage.LanguageList
      ' These are separate If blocks rather than ElseIf, but the IDs differ, so at most one block
      ' runs for each language.
      If language.ID = "_language_id_swe" Then
        language.SetElementValue("ClearformButton", "Rensa  formulär")
      End If
      If language.ID = "_language_id_eng" Then
        language.SetElementValue("ClearformButton", "Clear form")
      End If
      If language.ID = "_language_id_no" Then
        language.SetElementValue("ClearformButton", "Klar form")
      End If
    Next

    _globalSettings.GlobalVersion = 53
  End Sub

  ''' <summary>
  ''' If step 53 has already run, this replaces the ClearformButton value it wrote for
  ''' _language_id_swe. Step 55 does the same for _language_id_no.
  ''' </summary>
  Private Sub UpgradeGlobalVersion54()
    For Each language As VisitorLanguage In _globalSettings.VisitorScreenLanguage.LanguageList
      If language.ID = "_language_id_swe" Then
        language.SetElementValue("ClearformButton", "Rensa fält")
      End If
    Next

    _globalSettings.GlobalVersion = 54
  End Sub

  Private Sub UpgradeGlobalVersion55()
    For Each language As VisitorLanguage In _globalSettings.VisitorScreenLanguage.LanguageList
      If language.ID = "_language_id_no" Then
        language.SetElementValue("ClearformButton", "Tøm Skjema")
      End If
    Next

    _globalSettings.GlobalVersion = 55
  End Sub

  ''' <summary>
  ''' Does two independent things: it sets HelpTextLabel for three language IDs, and it opens every
  ''' user-defined list value to every location.
  ''' </summary>
  Private Sub UpgradeGlobalVersion56()
    For Each language As VisitorLanguage In _globalSettings.VisitorScreenLanguage.LanguageList
      If language.ID = "_language_id_swe" Then
        language.SetElementValue("HelpTextLabel", "Skickas när formuläret stängs")
      End If
      If language.ID = "_language_id_eng" Then
        language.SetElementValue("HelpTextLabel", "Sends when close form")
      End If
      If language.ID = "_language_id_no" Then
        language.SetElementValue("HelpTextLabel", "Sendes når skjemaet er stengt")
      End If
    Next
    ' The locations are fetched once and reused for all three list fields below.
    Dim locServ As New BusinessServices.BsLocationGetList
    Dim session As New Alnovik.BusinessServices.ServiceSession
    session.ExecuteDataContextService(locServ)
    Dim locList As Location.List = locServ.Result
    ' Every value in ListField1 gets each location added to its allowed-location list, with no
    ' check for locations already present. For example, 3 values and 4 locations make 12 Add
    ' calls. ListField2 and ListField3 below are handled the same way.
    For Each listdata As UserDefinedListValue In _globalSettings.UserDefinedFields.ListField1.List.Values
      For Each loc As Location In locList
        listdata.UserDefinedValueAllowedLocationList.Add(loc)
      Next
    Next

    For Each listdata As UserDefinedListValue In _globalSettings.UserDefinedFields.ListField2.List.Values
      For Each loc As Location In locList
        listdata.UserDefinedValueAllowedLocationList.Add(loc)
      Next
    Next

    For Each listdata As UserDefinedListValue In _globalSettings.UserDefinedFields.ListField3.List.Values
      For Each loc As Location In locList
        listdata.UserDefinedValueAllowedLocationList.Add(loc)
      Next
    Next
    _globalSettings.GlobalVersion = 56
  End Sub

  ''' <summary>
  ''' Makes no change to the data and only advances the version number, so the sequence of steps
  ''' stays unbroken.
  ''' </summary>
  Private Sub UpgradeGlobalVersion57()
    _globalSettings.GlobalVersion = 57
  End Sub

  ''' <summary>
  ''' Moves emergency list settings from the per-location local settings into the global settings.
  ''' It first copies one shared SMTP configuration, then rebuilds one EmergencyListLocationSettings
  ''' entry for each location.
  ''' </summary>
  Private Sub UpgradeGlobalVersion58()
    Dim locserv As New BusinessServices.BsLocationGetList
    Dim session As New Alnovik.BusinessServices.ServiceSession
    session.ExecuteDataContextService(locserv)
    Dim localSettingsLocationList As Location.List = locserv.Result


    ' All local settings are loaded here. The same list feeds both the SMTP source choice and the
    ' per-location lookup further down.
    Dim localList As List(Of SolveZoLocalSettings) = LoadLocalSettingList()
    ' The first local settings entry with SendMailToHost set becomes the source for the global
    ' shortcut key and SMTP fields. If several entries qualify, list order decides which one is
    ' used.
    Dim newGlobal As SolveZoLocalSettings = (From s In localList Where s.EmergencyListSettings.EmergencyMail.SendMailToHost = True).FirstOrDefault
    ' When no entry sends mail to the host, the global shortcut key and SMTP settings keep
    ' whatever values they already had.
    If Not newGlobal Is Nothing Then
      _globalSettings.EmergencyListPrintShortcutKey = newGlobal.EmergencyListSettings.EmergencyListPrintShortcutKey
      _globalSettings.EmergencyListSMTPMailSettings.SmtpMailServer = newGlobal.EmergencyListSettings.EmergencyMail.SmtpMailServer
      _globalSettings.EmergencyListSMTPMailSettings.Port = newGlobal.EmergencyListSettings.EmergencyMail.Port
      _globalSettings.EmergencyListSMTPMailSettings.UseAuthentication = newGlobal.EmergencyListSettings.EmergencyMail.UseAuthentication
      _globalSettings.EmergencyListSMTPMailSettings.UseAnonymous = newGlobal.EmergencyListSettings.EmergencyMail.UseAnonymous
      _globalSettings.EmergencyListSMTPMailSettings.UseSSL = newGlobal.EmergencyListSettings.EmergencyMail.UseSSL
      _globalSettings.EmergencyListSMTPMailSettings.AuthenticationUserName = newGlobal.EmergencyListSettings.EmergencyMail.AuthenticationUserName
      _globalSettings.EmergencyListSMTPMailSettings.AuthenticationPassword = newGlobal.EmergencyListSettings.EmergencyMail.AuthenticationPassword
    End If

    ' The collection is cleared before it is rebuilt, so after this step it holds only the entries
    ' added in the loop below.
    _globalSettings.EmergencyListLocationSettings.Clear()
    For Each local As Location In localSettingsLocationList
      Dim includeLocal As New EmergencyListLocationSettings
      includeLocal.LocationID = local.ID.Number

      ' Each location's own local settings are found by matching LocationID to the location's
      ' number.
      Dim localSetting As SolveZoLocalSettings = (From s In localList Where s.LocationID = local.ID.Number).FirstOrDefault
      ' A location with no local settings still gets an entry. That entry has only LocationID set,
      ' and every other field keeps the default from the EmergencyListLocationSettings
      ' constructor.
      If Not localSetting Is Nothing Then
        includeLocal.AllowedLocation = localSetting.EmergencyAllowedLocation
        includeLocal.PrintOrientation = localSetting.EmergencyListSettings.PrintOrientation
        includeLocal.PrintCopies = localSetting.EmergencyListSettings.PrintCopies
        includeLocal.EmergencyMail = localSetting.EmergencyListSettings.EmergencyMail
        includeLocal.IncludeWithStaff = localSetting.EmergencyListSettings.IncludeWithStaff
        includeLocal.PhotoSize = localSetting.EmergencyListSettings.PhotoSize
        includeLocal.OrderByEnumID = localSetting.EmergencyListSettings.OrderByEnumID
        includeLocal.OrderType = localSetting.EmergencyListSettings.OrderType
      End If

      ' The entry is added whether or not local settings were found, so the rebuilt collection has
      ' one entry for each location the service returned.
      _globalSettings.EmergencyListLocationSettings.Add(includeLocal)
    Next


    _globalSettings.GlobalVersion = 58
  End Sub

  ''' <summary>
  ''' Adds two new visitor languages, each with an ID, a display name, a "Code" element and a flag
  ''' image from the project resources.
  ''' </summary>
  Private Sub UpgradeGlobalVersion59()
    Dim danish As New VisitorLanguage()
    danish.ID = "_language_id_den"
    danish.LanguageDisplayName = "Danish"
    ' Both languages start hidden at the kiosk. The ID strings set here are the ones that steps
    ' 60, 65 and 66 look for.
    danish.IsVisibleAtKiosk = False
    danish.SetElementValue("Code", "den")
    danish.LanguageFlag = My.Resources.flag_dk
    ' Add is called without first searching LanguageList for an existing entry with the same ID.
    _globalSettings.VisitorScreenLanguage.LanguageList.Add(danish)

    Dim german As New VisitorLanguage()
    german.ID = "_language_id_ger"
    german.LanguageDisplayName = "German"
    german.IsVisibleAtKiosk = False
    german.SetElementValue("Code", "ger")
    german.LanguageFlag = My.Resources.flag_ge
    _globalSettings.VisitorScreenLanguage.LanguageList.Add(german)


    _globalSettings.GlobalVersion = 59
  End Sub

  ''' <summary>
  ''' Fills in the complete set of screen texts for _language_id_den. If that ID is not in the list,
  ''' the loop changes nothing and only the version advances.
  ''' </summary>
  Private Sub UpgradeGlobalVersion60()

    For Each langdata As VisitorLanguage In _globalSettings.VisitorScreenLanguage.LanguageList
      If langdata.ID = "_language_id_den" Then
        langdata.SetElementValue("Host", "Vært")
        langdata.SetElementValue("LoginButton", "Log på")
        langdata.SetElementValue("LogoutButton", "Log ud")
        langdata.SetElementValue("ClearformButton", "Ryd formular")
        langdata.SetElementValue("LoginMultipleCheck", "Log flere på fra samme virksomhed")
        langdata.SetElementValue("VisitorCompany", "Virksomhed")
        langdata.SetElementValue("VisitorName", "Navn")
        langdata.SetElementValue("WebCamInfo", "Billedet bliver taget når log på knappen aktivires")
        langdata.SetElementValue("PreviousButton", "Forrige")
        langdata.SetElementValue("NextButton", "Næste")
        langdata.SetElementValue("FinishButton", "Færdig eller slut")
        langdata.SetElementValue("StartButton", "Start")
        langdata.SetElementValue("PrebookedVisitors", "Forregistreret gæst")
        langdata.SetElementValue("NewVisitorCbItem", "Log på som ny gæst")
        langdata.SetElementValue("NewVisitorCbItemChooseName", "Vælg navn")
        ' Element keys are used exactly as written, including keys with spaces and punctuation
        ' such as this one, so a lookup elsewhere must match the same string.
        langdata.SetElementValue("Question Number :", "Spørgsmåls nummer:")
        langdata.SetElementValue("Emergency", "Nødliste pres F11")
        langdata.SetElementValue("PrintingBadgeDialogText", "Udskriv gæste skilt")
        langdata.SetElementValue("PrintingParkingBadgeDialogText", "Udskriv parkeringsskilt")
        langdata.SetElementValue("HostImageSuggestionText", "Vært forslag")
        langdata.SetElementValue("VisitorNotAllowedDialogText", "Ikke muligt at log på, kontakt administrator")
        langdata.SetElementValue("VisitorIDNumber", "ID nummer")
        langdata.SetElementValue("VisitorTelephone", "Telefon - gæst")
        langdata.SetElementValue("VisitorCellPhone", "Mobilnummer - gæst")
        langdata.SetElementValue("VisitorEmailID", "Email - gæst")
        langdata.SetElementValue("VisitorDescription", "Beskrivelse - gæst")
        langdata.SetElementValue("VisitorDepartment", "Afdeling - gæst")
        langdata.SetElementValue("VisitorLocation", "Lokation - gæst")
        langdata.SetElementValue("VisitorCitizenship", "Statsborgeskab - gæst")
        langdata.SetElementValue("VisitorCarRegistrationNo", "Bil reg. Nr. - gæst")
        langdata.SetElementValue("VisitorIDNumberExist", "dette ID nummer eksisterer allerede")
        langdata.SetElementValue("VisitorIDNumberEnterOrScan", "Angiv dit ID nummer eller skan dit ID kort")
        langdata.SetElementValue("VisitorIDNumberNotFound", "Systemet kunne ikke finde dit ID nummer i database. Venligst kontakt din vært")
        langdata.SetElementValue("FingerScanPromptDialogHeaderText", "Skan fingeraftryk")
        langdata.SetElementValue("FingerScanPromptDialogInfoText", "Placere din finger på fingeraftryksskanner. Næste gang du logger ind i systemet, skal du blot placere din finger på fingeraftryksskanner for at logge ind")
        langdata.SetElementValue("FingerScanPromptDialogCloseText", "sek, formularen vil lukke")
        langdata.SetElementValue("FailureTextFingerScanningPromptText", "Ikke muligt at tage fingeraftryk")
        langdata.SetElementValue("FailLogonWithoutScanFingerPromptText", "Du er ikke logget ind uden skanning af fingeraftryk")
        langdata.SetElementValue("ClickHereToCloseNowText", "Klik her for at lukke nu")
        langdata.SetElementValue("FingerScanActivactionText", "Fingeraftryksskanner er aktivieret. Såfremt du har registreret dig tidligere, skal du blot skanne din finger for at logge på systemet")
        langdata.SetElementValue("AlreadyScannedIDNumberDialogText", "Du har allerede skannet dit ID kort")
        langdata.SetElementValue("SignHere", "Underskriv her:")
        langdata.SetElementValue("SignClear", "Ryd")
        langdata.SetElementValue("SignCancel", "Afbryd")
        langdata.SetElementValue("SignNext", "Næste")
        langdata.SetElementValue("SignInfoText", "Skriv name ved at anvende muse pad eller touch pad")
        langdata.SetElementValue("EmployeeNo", "Medarbejder nummer")
        langdata.SetElementValue("CheckIn", "Tjek ind")
        langdata.SetElementValue("CheckOut", "Tjek ud")
        langdata.SetElementValue("ElemId_DetailsButton", "Detaljer")
        langdata.SetElementValue("StaffPressNameToSignIn", "Tryk navn for registrering")
        langdata.SetElementValue("StaffListSearch", "Søge")
        langdata.SetElementValue("StaffCheckInOut", "Tjek ind/ud")
        langdata.SetElementValue("StaffMyLogsHistory", "Min log historik")
        langdata.SetElementValue("StaffAttendanceList", "Deltagerliste")
        langdata.SetElementValue("StaffMyDetails", "Min oplysninger")
        langdata.SetElementValue("EmergencyListActivation", "Aktiviring nødsituation")
        langdata.SetElementValue("EmergencyListExit", "Udgang")
        langdata.SetElementValue("EmergencyListPrintACopy", "print en kopi")
        langdata.SetElementValue("Code", "den")
        langdata.SetElementValue("ElemId_StaffButton", "Personale")
        langdata.SetElementValue("ElemId_VisitorButton", "Gæst")
        langdata.SetElementValue("ElemId_CallButton", "Opkald")
        langdata.SetElementValue("BackButton", "Tilbage")
        langdata.SetElementValue("ElemId_ManuallyCheckoutEnterFirstAndLastName", "Navn (Fornavn og Efternavn)")
        langdata.SetElementValue("ShowMessageForDoNotLoginVisitorIfPrebookedBadgeIsPrinted", "Du er forhåndsregistreret i systemet. Venligst kontakt receptionen for information")
        langdata.SetElementValue("CloseButton", "Luk")
        langdata.SetElementValue("AgreeButton", "Enig")
        langdata.SetElementValue("DisagreeButton", "Ueing")
        langdata.SetElementValue("EmailForGDPRText", "Mail adresse til GDPR information")
        langdata.SetElementValue("HelpTextLabel", "Sendes når formular lukkes")
        langdata.SetElementValue("SolveZo", "SolveZo")
        langdata.SetElementValue("EasyVisit", "EasyVisit")
        langdata.SetElementValue("ConnectVisit", "ConnectVisit")
      End If
    Next
    _globalSettings.GlobalVersion = 60
  End Sub

  ''' <summary>
  ''' Unlike the steps that only edit _globalSettings, this step loads the local settings, changes
  ''' two login fields and saves them through SaveLocalSettings.
  ''' </summary>
  Private Sub UpgradeGlobalVersion61()
    Dim localSetting As SolveZoLocalSettings = LoadLocalSettings()
    localSetting.IsShouldLogin = True
    ' ShouldLog is set to the OUT member of the SolveZoLocalSettings.ShouldLogin enumeration,
    ' regardless of what it held before.
    localSetting.ShouldLog = SolveZoLocalSettings.ShouldLogin.OUT
    _globalSettings.GlobalVersion = 61
    ' The local settings are saved after GlobalVersion is set. If the save throws, the in-memory
    ' global version already reads 61.
    SaveLocalSettings(localSetting)
  End Sub

  ''' <summary>
  ''' Gives the local settings a default badge only when none is set, picking a badge whose
  ''' InternalName contains the standard-badge marker.
  ''' </summary>
  Private Sub UpgradeGlobalVersion62()
    Dim localSetting As SolveZoLocalSettings = LoadLocalSettings()
    ' VB's = operator on strings treats Nothing as equal to String.Empty, so an unset
    ' DefaultBadgeID also passes this test.
    If localSetting.DefaultBadgeID = String.Empty Then
      For Each badge As Badge In _globalSettings.BadgeList
        ' The loop does not stop at the first match, so the last matching badge wins. For example,
        ' if badges A and B both match, B's ID is kept. If none match, DefaultBadgeID stays empty.
        If badge.InternalName.Contains("__standard_badge_name") = True Then
          localSetting.DefaultBadgeID = badge.ID
        End If
      Next
    End If

    _globalSettings.GlobalVersion = 62
    ' The local settings are saved even when nothing in them changed.
    SaveLocalSettings(localSetting)
  End Sub

  ''' <summary>
  ''' Sets three webcam prompt texts, for _language_id_eng only.
  ''' </summary>
  Private Sub UpgradeGlobalVersion63()
    For Each langdata As VisitorLanguage In _globalSettings.VisitorScreenLanguage.LanguageList
      If langdata.ID = "_language_id_eng" Then
        langdata.SetElementValue("WebCamHeaderTextLable", "Look in the camera above this text")
        langdata.SetElementValue("WebCamPhotoTakenInSecTextLable", "Photo is taken in sec ")
        langdata.SetElementValue("WebCamConfirmationTextLable", "Are you happy with the picture?")
      End If
    Next
    _globalSettings.GlobalVersion = 63
  End Sub

  ''' <summary>
  ''' Fills in webcam texts for every language, but only for keys that are still empty, so values
  ''' already present are kept.
  ''' </summary>
  Private Sub UpgradeGlobalVersion64()
    For Each langdata As VisitorLanguage In _globalSettings.VisitorScreenLanguage.LanguageList
      ' Because step 63 has already written the English texts, _language_id_eng keeps them. Other
      ' languages with no value get the same English text as a default.
      If langdata.GetElementValue("WebCamHeaderTextLable") = String.Empty Then langdata.SetElementValue("WebCamHeaderTextLable", "Look in the camera above this text")
      If langdata.GetElementValue("WebCamPhotoTakenInSecTextLable") = String.Empty Then langdata.SetElementValue("WebCamPhotoTakenInSecTextLable", "Photo is taken in sec ")
      If langdata.GetElementValue("WebCamConfirmationTextLable") = String.Empty Then langdata.SetElementValue("WebCamConfirmationTextLable", "Are you happy with the picture?")

      ' The NEXT and RETAKE button texts are new keys here and receive the same empty-only default
      ' for every language.
      If langdata.GetElementValue("WebCamNextButton") = String.Empty Then langdata.SetElementValue("WebCamNextButton", "NEXT")
      If langdata.GetElementValue("WebCamRetakeButton") = String.Empty Then langdata.SetElementValue("WebCamRetakeButton", "RETAKE")

    Next
    _globalSettings.GlobalVersion = 64
  End Sub

  ''' <summary>
  ''' Unlike step 64, this step overwrites the five webcam texts for five specific language IDs.
  ''' Their defaults are replaced, while languages with other IDs keep what step 64 gave them.
  ''' </summary>
  Private Sub UpgradeGlobalVersion65()
    For Each langdata As VisitorLanguage In _globalSettings.VisitorScreenLanguage.LanguageList
      If langdata.ID = "_language_id_eng" Then
        langdata.SetElementValue("WebCamHeaderTextLable", "Look in the camera above this text")
        ' For _language_id_eng, the countdown text written by steps 63 and 64 is replaced with one
        ' that includes the number of seconds.
        langdata.SetElementValue("WebCamPhotoTakenInSecTextLable", "Photo is taken in 10 sec")
        langdata.SetElementValue("WebCamConfirmationTextLable", "Are you happy with the picture?")
        langdata.SetElementValue("WebCamRetakeButton", "RETAKE")
        langdata.SetElementValue("WebCamNextButton", "NEXT")
      End If
      If langdata.ID = "_language_id_swe" Then
        langdata.SetElementValue("WebCamHeaderTextLable", "Titta in i kameran nedanför denna text")
        langdata.SetElementValue("WebCamPhotoTakenInSecTextLable", "Foto kommer tas inom 10 sekunder")
        langdata.SetElementValue("WebCamConfirmationTextLable", "Är fotot ok?")
        langdata.SetElementValue("WebCamRetakeButton", "Tag om fotot")
        langdata.SetElementValue("WebCamNextButton", "Klart")
      End If
      If langdata.ID = "_language_id_no" Then
        langdata.SetElementValue("WebCamHeaderTextLable", "Se i kameraet under denne teksten")
        langdata.SetElementValue("WebCamPhotoTakenInSecTextLable", "Foto er tatt på 10 sek")
        langdata.SetElementValue("WebCamConfirmationTextLable", "Er du fornøyd med bildet?")
        langdata.SetElementValue("WebCamRetakeButton", "Ta nytt bilde")
        langdata.SetElementValue("WebCamNextButton", "Gå videre")
      End If
      If langdata.ID = "_language_id_den" Then
        langdata.SetElementValue("WebCamHeaderTextLable", "Kig ind i kameraet under denne tekst")
        langdata.SetElementValue("WebCamPhotoTakenInSecTextLable", "Foto tages inden for 10 sek")
        langdata.SetElementValue("WebCamConfirmationTextLable", "Er billedet ok?")
        langdata.SetElementValue("WebCamRetakeButton", "Tag et nyt billede")
        langdata.SetElementValue("WebCamNextButton", "Næste")
      End If
      If langdata.ID = "_language_id_ger" Then
        langdata.SetElementValue("WebCamHeaderTextLable", "Schauen Sie in die Kamera unter diesem Text")
        langdata.SetElementValue("WebCamPhotoTakenInSecTextLable", "Das Foto ist in 10 sekunden aufgenommen")
        langdata.SetElementValue("WebCamConfirmationTextLable", "Ist das Foto in Ordnung?")
        langdata.SetElementValue("WebCamRetakeButton", "Foto erneut aufnehmen")
        langdata.SetElementValue("WebCamNextButton", "Klar")
      End If
    Next
    _globalSettings.GlobalVersion = 65
  End Sub

  ''' <summary>
  ''' Adds a ticket prompt for the five language IDs. The element key is the English sentence
  ''' itself, so the English entry maps that key to an identical value.
  ''' </summary>
  Private Sub UpgradeGlobalVersion66()
    For Each langdata As VisitorLanguage In _globalSettings.VisitorScreenLanguage.LanguageList
      If langdata.ID = "_language_id_eng" Then
        langdata.SetElementValue("Get ticket here!", "Get ticket here!")
      End If
      If langdata.ID = "_language_id_swe" Then
        langdata.SetElementValue("Get ticket here!", "Ta din biljett nedan!")
      End If
      If langdata.ID = "_language_id_no" Then
        langdata.SetElementValue("Get ticket here!", "Ta billetten din nedenfor!")
      End If
      If langdata.ID = "_language_id_den" Then
        langdata.SetElementValue("Get ticket here!", "Tag din billet nedenfor!")
      End If
      If langdata.ID = "_language_id_ger" Then
        langdata.SetElementValue("Get ticket here!", "Nehmen Sie Ihr Ticket unten!")
      End If
    Next
    ' As in every step here, _globalSettings itself is not saved in this method, and any
    ' persistence of the changes happens outside it.
    _globalSettings.GlobalVersion = 66

  End Sub

End Class
