Imports Alnovik.BusinessServices
Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessObjects.SolveZoDoorOpenerWEB
Imports SolveZo.BusinessServices

Partial Public Class GlobalSettingsVersionManager

#Region " Private fields "

#End Region


#Region " UpgradeGlobalVersion90 "

  ''' <summary>
  ''' Adds the Estonian kiosk language. Nothing here checks for an existing entry with this ID, so a
  ''' second run would add a duplicate language.
  ''' </summary>
  Private Sub UpgradeGlobalVersion90()
    'Version 1.43.3200

    'Add SE languages:
    '-----------------
    Dim newLang As VisitorLanguage

    'Add Est
    '-------
    newLang = New VisitorLanguage
    ' Later steps find this language by comparing with this exact ID, so the strings must stay
    ' identical.
    newLang.ID = "_language_id_est"  '!!! The ID is the global setting unique. So can not be changed !!!
    newLang.LanguageDisplayName = "Estonia" '!!! The name can be changed if needed
    ' Hidden from the kiosk flag list, so visitors cannot choose it until an admin makes it
    ' visible.
    newLang.IsVisibleAtKiosk = False 'This language is hidden from user languageche flag selection list. Use only for admin changes.
    newLang.SetElementValue("Host", "Vastuvõtja")
    newLang.SetElementValue("LoginButton", "Logi sisse")
    newLang.SetElementValue("LogoutButton", "Logi välja")
    newLang.SetElementValue("ClearformButton", "Puhasta väljad")
    newLang.SetElementValue("LoginMultipleCheck", "Registreeri mitu külalist samast ettevõttest")
    newLang.SetElementValue("WebCamInfo", "Sisselogimisnupu vajutamisel tehakse teist foto")
    newLang.SetElementValue("VisitorCompany", "Ettevõte") 'Do not change the Key !!!
    newLang.SetElementValue("VisitorName", "Nimi") ' Do not change the Key !!!. If you need change the key to other then your code must be backward compatible.
    newLang.SetElementValue("NextButton", "Edasi")
    newLang.SetElementValue("StartButton", "Alusta")
    newLang.SetElementValue("PreviousButton", "Tagasi")
    newLang.SetElementValue("FinishButton", "Lõpeta")
    newLang.SetElementValue("PrebookedVisitors", "Eelregistreeritud külastajad")
    newLang.SetElementValue("NewVisitorCbItem", "Logi sisse uue külastajana")
    newLang.SetElementValue("Question Number :", "Küsimus number:")
    newLang.SetElementValue("NewVisitorCbItemChooseName", "Vali nimi")
    newLang.SetElementValue("Emergency", "Evakueerimisnimekiri, vajuta F11")
    newLang.SetElementValue("PrintingBadgeDialogText", "Külastajakaardi trükkimine")
    newLang.SetElementValue("PrintingParkingBadgeDialogText", "Parkimiskaardi trükkimine")
    newLang.SetElementValue("HostImageSuggestionText", "Vastuvõtja (soovitus)")
    newLang.SetElementValue("VisitorNotAllowedDialogText", "Sisselogimine ei õnnestu, kontakteeruge administraatoriga")
    newLang.SetElementValue("VisitorIDNumber", "ID number") 'Do not change the Key!!! If you need change the key to other then your code must be backward compatible
    newLang.SetElementValue("VisitorTelephone", "Külastaja telefon") 'Do not change the Key!!! If you need change the key to other then your code must be backward compatible
    newLang.SetElementValue("VisitorCellPhone", "Külastaja mobiiltelefon") 'Do not change the Key!!! If you need change the key to other then your code must be backward compatible
    newLang.SetElementValue("VisitorEmailID", "Külastaja e-posti aadress") 'Do not change the Key!!! If you need change the key to other then your code must be backward compatible
    newLang.SetElementValue("VisitorDescription", "Külastaja kirjeldus") 'Do not change the Key !!!
    newLang.SetElementValue("VisitorDepartment", "Külastaja osakond") 'Do not change the Key !!!
    newLang.SetElementValue("VisitorLocation", "Külastaja asu- või elukoht") 'Do not change the Key !!!
    newLang.SetElementValue("VisitorCitizenship", "Külastaja kodakondsus") 'Do not change the Key !!!
    newLang.SetElementValue("VisitorCarRegistrationNo", "Külastaja sõiduki registreerimismärk")
    newLang.SetElementValue("VisitorIDNumberExist", "See ID number on juba kasutuses")
    newLang.SetElementValue("VisitorIDNumberEnterOrScan", "Sisestage ID number või skänneerige kaart")
    newLang.SetElementValue("VisitorIDNumberNotFound", "Teie ID numbrit ei leitud. Palun kontakteeruge vastuvõtjaga")
    newLang.SetElementValue("FingerScanPromptDialogHeaderText", "Sõrmejälje skänneerimine")
    newLang.SetElementValue("FingerScanPromptDialogInfoText", "Asetage sõrm sõrmejäljelugejale. Edaspidiseks sisselogimiseks piisab kui skänneerite ainult sõrmejälje.")
    newLang.SetElementValue("FingerScanPromptDialogCloseText", "Aken sulgub")
    newLang.SetElementValue("FailureTextFingerScanningPromptText", "Sõrmejälje skänneerimine ebaõnnestus")
    newLang.SetElementValue("FailLogonWithoutScanFingerPromptText", "Ilma sõrmejälge skänneerimata ei ole teil võimalik sisse logida")
    newLang.SetElementValue("ClickHereToCloseNowText", "Vajutage siia, et toiming lõpetada")
    newLang.SetElementValue("FingerScanActivactionText", "Sõrmejälg aktiveeritud. Kui olete eelnevalt registreerunud siis saate edaspidi sisse logida kasutades ainult sõrmejälge")
    newLang.SetElementValue("AlreadyScannedIDNumberDialogText", "Olete oma ID kaarti juba skänneerinud")
    newLang.SetElementValue("SignHere", "Allkirjasta:")
    newLang.SetElementValue("SignClear", "Puhasta")
    newLang.SetElementValue("SignCancel", "Katkesta")
    newLang.SetElementValue("SignNext", "Edasi")
    newLang.SetElementValue("SignInfoText", "Allkirjasta puuteplaadil")
    newLang.SetElementValue("EmployeeNo", "Töötaja number")
    newLang.SetElementValue("CheckIn", "Logi sisse")
    newLang.SetElementValue("CheckOut", "Logi välja")
    newLang.SetElementValue("ElemId_DetailsButton", "Üksikasjad")
    newLang.SetElementValue("StaffPressNameToSignIn", "Vajutage nimel, et sisse logida")
    newLang.SetElementValue("StaffListSearch", "Otsi")
    newLang.SetElementValue("StaffCheckInOut", "Sisse- / väljalogimine")
    newLang.SetElementValue("StaffMyLogsHistory", "Minu sisselogimiste ajalugu")
    newLang.SetElementValue("StaffAttendanceList", "Kohalolijate nimekiri")
    newLang.SetElementValue("StaffMyDetails", "Minu üksikasjalik info")
    newLang.SetElementValue("EmergencyListActivation", "Aktiveeri evakuatsiooninimekirja funktsioon")
    newLang.SetElementValue("EmergencyListExit", "Välju")
    newLang.SetElementValue("EmergencyListPrintACopy", "Trüki koopia")
    ' The short language code stored as a text element, like "itl" for Italian in version 96.
    newLang.SetElementValue("Code", "est")
    newLang.SetElementValue("ElemId_StaffButton", "Töötajate nimekiri")
    newLang.SetElementValue("ElemId_VisitorButton", "Külastaja")
    newLang.SetElementValue("ElemId_CallButton", "Helista")
    newLang.SetElementValue("BackButton", "Tagasi")
    newLang.SetElementValue("ElemId_ManuallyCheckoutEnterFirstAndLastName", "Nimi (Sisesta ees- ja perekonnanimi)")
    newLang.SetElementValue("ShowMessageForDoNotLoginVisitorIfPrebookedBadgeIsPrinted", "Olete eelregistreeritud. Pöörduge vastuvõttu.")
    newLang.SetElementValue("CloseButton", "Sulge")
    newLang.SetElementValue("AgreeButton", "Nõustun")
    newLang.SetElementValue("DisagreeButton", "Ei nõustu")
    newLang.SetElementValue("EmailForGDPRText", "E-posti aadress IKÜM info jaoks")
    newLang.SetElementValue("HelpTextLabel", "Saadetakse sulgemisel")
    newLang.SetElementValue("SolveZo", "SolveZo")
    newLang.SetElementValue("EasyVisit", "EasyVisit")
    newLang.SetElementValue("ConnectVisit", "ConnectVisit")
    newLang.SetElementValue("WebCamHeaderTextLable", "Vaadake selle teksti kohal asuvasse kaamerasse")
    newLang.SetElementValue("WebCamPhotoTakenInSecTextLable", "Foto tehakse 10 sekundi pärast")
    newLang.SetElementValue("WebCamConfirmationTextLable", "Kas foto on sobiv?")
    newLang.SetElementValue("WebCamRetakeButton", "Tee uus foto")
    newLang.SetElementValue("WebCamNextButton", "Edasi")

    ' From here the keys are the English sentences themselves. Lookups must match them exactly,
    ' including punctuation and trailing spaces.
    newLang.SetElementValue("Get ticket here!", "Võta külastajakaart!")
    newLang.SetElementValue("You are not logged in!", "Te ei ole sisselogitud!")
    newLang.SetElementValue("Card activation", "Card activation")
    newLang.SetElementValue("Activate your pass card in RFID reader To the right. Wait for green light before remove card.", "Activate your pass card in RFID reader To the right. Wait for green light before remove card. ")
    newLang.SetElementValue("Please try again !", "Please try again !")
    newLang.SetElementValue("Card activation is in process", "Card activation is in process")
    newLang.SetElementValue("Your mobile number", "Your mobile number")
    newLang.SetElementValue("Send", "Send")

    ' The flag image comes from the compiled resources. Version 95 assigns it again for any entry
    ' with the Estonian ID.
    newLang.LanguageFlag = My.Resources.Resources.flag_est

    'Add language to the list
    '------------------------
    _globalSettings.VisitorScreenLanguage.LanguageList.Add(newLang)

    'Increment the Global Setting version
    '------------------------------------
    _globalSettings.GlobalVersion = 90
  End Sub
#End Region

#Region " UpgradeGlobalVersion91 "

  ''' <summary>
  ''' Copies the single door-opener address from the local settings into the new relay list. Only
  ''' the local settings are written in this step.
  ''' </summary>
  Private Sub UpgradeGlobalVersion91()
    'Version 1.43.3600
    '-----------------
    Dim localSettings As SolveZoLocalSettings
    Dim newRelayIp As RelayIp

    'Migrate old door opener IP to new WEB version door opener.
    'Attention !!!!!!
    'Old door opener was not supported,relaye method was added in 1.43.3400 version and it was in Beta status.
    '------------------------------------------------------------------------
    localSettings = Me.LoadLocalSettings()
    ' AndAlso means the IP is only read when the opener is enabled. In VB a Nothing string
    ' compares equal to String.Empty, so an IP of Nothing is skipped the same way as an empty one.
    If localSettings.DoorOpnerWEB.IsEnable AndAlso localSettings.DoorOpnerWEB.IP <> String.Empty Then

      newRelayIp = New RelayIp
      ' The relay always gets this fixed name, because the old single-address settings had no name
      ' to carry over.
      newRelayIp.Relayname = "DefaultRelay"
      newRelayIp.IP = localSettings.DoorOpnerWEB.IP
      ' Convert.ToInt32 throws on a value it cannot convert. That ends the step before the version
      ' is raised.
      newRelayIp.Port = Convert.ToInt32(localSettings.DoorOpnerWEB.Port)
      ' The old IP and Port values are left in place. Running the step again would add a second
      ' DefaultRelay entry.
      localSettings.DoorOpnerWEB.RelayIpList.Add(newRelayIp)
    End If

    _globalSettings.GlobalVersion = 91
    Me.SaveLocalSettings(localSettings)

  End Sub
#End Region


#Region " UpgradeGlobalVersion92 "
  ''' <summary>
  ''' Rebuilds the per-location kiosk settings from the current location list, keyed by location
  ''' Guid, then forces every device to resync.
  ''' </summary>
  Private Sub UpgradeGlobalVersion92()
    ' !!! If you want to add "LocationVisitorScreen" UniqueGuid for lost location, you will need new RV and AsyncRV in Global Setings 
    ' Because 
    '1.	You have data from other location than SE (other language) pointing to this location via a New Guid
    '2.	You’re using a global sync solution on this location 

    'Get all locations to lokup for GUID
    Dim locationGetList As BsLocationGetList = New BsLocationGetList()
    ' The service runs inside this session, and its Result holds every location known to the
    ' database.
    Dim session As ServiceSession = New ServiceSession
    session.ExecuteDataContextService(locationGetList)
    Dim locationList As Location.List = locationGetList.Result

    ' The list is rebuilt from scratch. Only entries that match a returned location
    ' survive, and they come out in location-list order. An empty location list leaves
    ' LocationVisitorScreen empty, and entries for locations not returned are dropped.
    Dim locationVisitorScreenSettingList As LocationVisitorScreenSettings.List = New LocationVisitorScreenSettings.List()

    'This is lost SE locations that autoincrement has changed the Guid in GlobalSetting database
    For Each locationItem In locationList
      ' The match is made on the Guid when one is stored, not the number, because the number may
      ' differ between databases for the same location.
      Dim locationVisitorScreenSetting = _globalSettings.LocationVisitorScreen.Where(Function(x) x.LocationGuid = locationItem.ID.UniqueGUID OrElse (x.LocationGuid = System.Guid.Empty AndAlso x.LocationID = locationItem.ID.Number)).FirstOrDefault()

      If (locationVisitorScreenSetting Is Nothing) Then
        ' A location with no matching entry gets a new one with default kiosk settings. Only its
        ' number and Guid are filled in.
        locationVisitorScreenSetting = New LocationVisitorScreenSettings()

        locationVisitorScreenSetting.LocationID = locationItem.ID.Number
        ''!!! In VL3 we should use ID.Number that is ID.UniqueGuid !!!
        locationVisitorScreenSetting.LocationGuid = locationItem.ID.UniqueGUID

      Else
        ' Guid must match
        If (locationVisitorScreenSetting.LocationGuid = System.Guid.Empty) Then
          locationVisitorScreenSetting.LocationGuid = locationItem.ID.UniqueGUID
        End If
      End If

      ' Both reused and new entries go into the rebuilt list, so exactly one entry is added per
      ' returned location.
      locationVisitorScreenSettingList.Add(locationVisitorScreenSetting)
    Next

    'Update GlobalSettings.
    _globalSettings.LocationVisitorScreen = locationVisitorScreenSettingList

    'We should set Global RV to 0 so all syncgroup of locations including lost locations will get the update
    _globalSettings.SyncRowVersion = 0
    ' The in-memory copy and the stored value are both reset to 0, so the two stay in step and
    ' every sync group is treated as outdated.
    BsAsyncUpdateGlobalSettingSyncRowVersion.UpdateSyncRowVersion(0)

    _globalSettings.GlobalVersion = 92
  End Sub
#End Region


#Region " UpgradeGlobalVersion93 "
  ''' <summary>
  ''' Adds the queue button texts. Only languages with one of the IDs below get the keys. Others,
  ''' including any language added by a later step, must set them themselves, as version 96 does for
  ''' Italian.
  ''' </summary>
  Private Sub UpgradeGlobalVersion93()
    'Version 1.43.3931

    'Add QueuButton key name and its values
    '---------------------------------------
    For Each language As VisitorLanguage In _globalSettings.VisitorScreenLanguage.LanguageList

      If language.ID = "_language_id_eng" Then
        language.SetElementValue("QueueButton", "Queue number")
        language.SetElementValue("QueueButtonSmall", "Queue")
      End If

      If language.ID = "_language_id_swe" Then
        language.SetElementValue("QueueButton", "Könummer")
        language.SetElementValue("QueueButtonSmall", "Kö nr")
      End If

      ' This matches only when the Estonian entry from version 90 is present. Otherwise no entry
      ' has this ID and nothing changes.
      If language.ID = "_language_id_est" Then
        language.SetElementValue("QueueButton", "Järjekorda")
        language.SetElementValue("QueueButtonSmall", "Järjekorda")
      End If

      If language.ID = "_language_id_fin" Then
        language.SetElementValue("QueueButton", "Jonon numero")
        language.SetElementValue("QueueButtonSmall", "Numero")
      End If

      If language.ID = "_language_id_pol" Then
        language.SetElementValue("QueueButton", "Numer kolejki")
        language.SetElementValue("QueueButtonSmall", "Numer")
      End If

      If language.ID = "_language_id_aus" Then
        language.SetElementValue("QueueButton", "Nummer")
        language.SetElementValue("QueueButtonSmall", "Nummer")
      End If

      If language.ID = "_language_id_ger" Then
        language.SetElementValue("QueueButton", "Nummer")
        language.SetElementValue("QueueButtonSmall", "Nummer")
      End If

      If language.ID = "_language_id_den" Then
        language.SetElementValue("QueueButton", "Kø nummer")
        language.SetElementValue("QueueButtonSmall", "Kø no")
      End If

      If language.ID = "_language_id_no" Then
        language.SetElementValue("QueueButton", "Kønummer")
        language.SetElementValue("QueueButtonSmall", "Kø no")
      End If

    Next

    'Increment the Global Setting version
    '------------------------------------
    _globalSettings.GlobalVersion = 93
  End Sub
#End Region


#Region " UpgradeGlobalVersion94 "
  ''' <summary>
  ''' For each location entry, resolves the hidden host Guid to the host number and stores it in
  ''' HideHostIDAtWebKiosk.
  ''' </summary>
  Private Sub UpgradeGlobalVersion94()
    'The guids inside the visitor lannguages for cancel button was binded with other control, fixing it will do some changes to the globalsetting. Need a global version update and RV change to push the new fixed setting to all devices.

    'For every loacationvisitorscreensetting item in global setting use the GUID saved in HideHostGuidIDAtWebKiosk to look up the host.
    'If a host is found save the returned ID inside HideHostIDAtWebKiosk property. Use this property to load the guid for a selected vistorhost.

    'List to save the data batch
    Dim listLoationVisitorScreenListSettings As LocationVisitorScreenSettings.List = New LocationVisitorScreenSettings.List()

    For Each screenSettings In _globalSettings.LocationVisitorScreen

      ' Entries that are Nothing are skipped here but are still added to the rebuilt list below.
      If (Not screenSettings Is Nothing) Then

        ' Guid.Empty means no hidden host is set, so no lookup is made.
        If (screenSettings.HideHostGuidIDAtWebKiosk <> Guid.Empty) Then

          Dim hostGetByGuid As BsHostGetByUniqueGuid = New BsHostGetByUniqueGuid(screenSettings.HideHostGuidIDAtWebKiosk, New IHostServices.GetListOptions())
          hostGetByGuid.Execute()
          Dim hostResult As Host = hostGetByGuid.Result

          ' When no host has this Guid, HideHostIDAtWebKiosk keeps whatever value it already had.
          If (Not hostResult Is Nothing) Then
            screenSettings.HideHostIDAtWebKiosk = hostResult.ID.Number
          End If
        End If
      End If

      listLoationVisitorScreenListSettings.Add(screenSettings)
    Next

    ' Same entries in the same order. The list is reassigned so the property holds the updated
    ' batch.
    _globalSettings.LocationVisitorScreen = listLoationVisitorScreenListSettings


    'Set the Global Sync rowversion to 0 so all devices will update.
    ' !!! NOTE SyncRowVersion is RowVersion for all other global setting data that will also be update together with location data.
    _globalSettings.SyncRowVersion = 0
    ' The in-memory copy and the stored row version are reset together. The row version covers all
    ' global settings, so every device reloads all of them, not just the location data.
    BsAsyncUpdateGlobalSettingSyncRowVersion.UpdateSyncRowVersion(0)

    _globalSettings.GlobalVersion = 94
  End Sub


#End Region

#Region " UpgradeGlobalVersion95 "
  Private Sub UpgradeGlobalVersion95()
    'Version 1.43.4101

    'Add GDPRButton key name and its values
    '---------------------------------------
    For Each language As VisitorLanguage In _globalSettings.VisitorScreenLanguage.LanguageList
      ' Every existing language gets the same text "GDPR". A language added after this step needs
      ' its own GDPRButton value, as Italian sets at its own entry.
      language.SetElementValue("GDPRButton", "GDPR")

      If language.ID = "_language_id_est" Then
        ' Sets the Estonian flag again on the entry added in version 90.
        language.LanguageFlag = My.Resources.Resources.flag_est
      End If
    Next

    _globalSettings.GlobalVersion = 95
  End Sub
#End Region


#Region " UpgradeGlobalVersion96 "
  Private Sub UpgradeGlobalVersion96()
    'Version 1.43.4200
    '----------------
    'Add Italian language as new
    'Update texts in other languages
    '-------------------------------------------------------------------------------

    Dim newLang As VisitorLanguage

    ' Only the English texts change. The values are replaced and the keys stay the same, so the
    ' other languages keep matching.
    For Each language As VisitorLanguage In _globalSettings.VisitorScreenLanguage.LanguageList
      If language.ID = "_language_id_eng" Then
        language.SetElementValue("LoginMultipleCheck", "Login for more persons from same company")
        language.SetElementValue("WebCamInfo", "Your picture will be taken when pressing the 'Login' button")
        language.SetElementValue("Emergency", "For the emergency list press F11")
        language.SetElementValue("VisitorCarRegistrationNo", "Visitor Car Registration No")
        language.SetElementValue("VisitorIDNumberExist", "This ID Number already exists.")
        language.SetElementValue("FailureTextFingerScanningPromptText", "Unable to capture fingerprint image")
        language.SetElementValue("FailLogonWithoutScanFingerPromptText", "Scan your finger to log in")
        language.SetElementValue("FingerScanActivactionText", "Fingerprint scanner is activated. If you registered before you can just scan your finger to log onto this system.")
        language.SetElementValue("AlreadyScannedIDNumberDialogText", "You have already scanned your ID Card")
        language.SetElementValue("SignInfoText", "Sign using mouse or touchpad")
        ' The key keeps the old wording "To the right ... remove card." because every language
        ' stores its text under that exact string. Only the English value gets the corrected
        ' wording.
        language.SetElementValue("Activate your pass card in RFID reader To the right. Wait for green light before remove card.", "Activate your pass card in RFID reader on the right. Wait for green light before removing card.")
      End If
    Next

    'Add Italian
    '-----------
    newLang = New VisitorLanguage
    ' Later lookups compare with this exact ID.
    newLang.ID = "_language_id_itl"  '!!! The ID is the global setting unique. So can not be changed !!!
    newLang.LanguageDisplayName = "Italian" '!!! The name can be changed if needed
    ' Hidden from the kiosk flag list until an admin makes it visible.
    newLang.IsVisibleAtKiosk = False 'This language is hidden from user languageche flag selection list. Use only for admin changes.
    newLang.SetElementValue("Host", "Ospite")
    newLang.SetElementValue("LoginButton", "Accedi")
    newLang.SetElementValue("LogoutButton", "Disconnetti")
    newLang.SetElementValue("ClearformButton", "Cancella modulo")
    newLang.SetElementValue("LoginMultipleCheck", "Accesso per più persone della stessa azienda")
    newLang.SetElementValue("WebCamInfo", "Ti verrà scattata una foto quando clicchi su ‘Accedi’")
    newLang.SetElementValue("VisitorCompany", "Azienda") 'Do not change the Key !!!
    newLang.SetElementValue("VisitorName", "Nome") ' Do not change the Key !!!. If you need change the key to other then your code must be backward compatible.
    newLang.SetElementValue("NextButton", "Prossimo")
    newLang.SetElementValue("StartButton", "Avvio")
    newLang.SetElementValue("PreviousButton", "Precedente")
    newLang.SetElementValue("FinishButton", "Fine")
    newLang.SetElementValue("PrebookedVisitors", "Visitatori prenotati")
    newLang.SetElementValue("NewVisitorCbItem", "Accedi come nuovo visitatore")
    newLang.SetElementValue("Question Number :", "Numero di domanda :")
    newLang.SetElementValue("NewVisitorCbItemChooseName", "Scegli il nome")
    newLang.SetElementValue("Emergency", "Per l’elenco di emergenza premi F11")
    newLang.SetElementValue("PrintingBadgeDialogText", "Stampa del badge di un visitatore")
    newLang.SetElementValue("PrintingParkingBadgeDialogText", "Stampa del badge per il parcheggio")
    newLang.SetElementValue("HostImageSuggestionText", "Suggerimento per l'ospite")
    newLang.SetElementValue("VisitorNotAllowedDialogText", "Impossibile accedere, contattare l'amministratore")
    newLang.SetElementValue("VisitorIDNumber", "Numero ID") 'Do not change the Key!!! If you need change the key to other then your code must be backward compatible
    newLang.SetElementValue("VisitorTelephone", "Telefono del visitatore") 'Do not change the Key!!! If you need change the key to other then your code must be backward compatible
    newLang.SetElementValue("VisitorCellPhone", "Cellulare del visitatore") 'Do not change the Key!!! If you need change the key to other then your code must be backward compatible
    newLang.SetElementValue("VisitorEmailID", "Mail del visitatore") 'Do not change the Key!!! If you need change the key to other then your code must be backward compatible
    newLang.SetElementValue("VisitorDescription", "Descrizione del visitatore") 'Do not change the Key !!!
    newLang.SetElementValue("VisitorDepartment", "Reparto del visitatore") 'Do not change the Key !!!
    newLang.SetElementValue("VisitorLocation", "Sede del visitatore") 'Do not change the Key !!!
    newLang.SetElementValue("VisitorCitizenship", "Cittadinanza del visitatore") 'Do not change the Key !!!
    newLang.SetElementValue("VisitorCarRegistrationNo", "N.° di registrazione del veicolo del visitatore:")
    newLang.SetElementValue("VisitorIDNumberExist", "Questo numero ID esiste già.")
    newLang.SetElementValue("VisitorIDNumberEnterOrScan", "Inserisci il tuo numero ID o scansiona la tua carta d'identità")
    newLang.SetElementValue("VisitorIDNumberNotFound", "Impossibile trovare il numero ID nel database. Contatta il tuo host")
    newLang.SetElementValue("FingerScanPromptDialogHeaderText", "Scansione dell’impronta digitale")
    newLang.SetElementValue("FingerScanPromptDialogInfoText", "Inserisci il dito nello scanner di impronte digitali. Per il prossimo accesso ti basterà inserire il dito nello scanner di impronte digitali.")
    newLang.SetElementValue("FingerScanPromptDialogCloseText", "secondi alla chiusura del modulo")
    newLang.SetElementValue("FailureTextFingerScanningPromptText", "Impossibile acquisire l’immagine delle impronte digitali")
    newLang.SetElementValue("FailLogonWithoutScanFingerPromptText", "Scansiona le tue impronte per connetterti")
    newLang.SetElementValue("ClickHereToCloseNowText", "Clicca qui per chiudere ora")
    newLang.SetElementValue("FingerScanActivactionText", "Lo scanner di impronte digitali è attivo. Se sei già registrato, ti basta scansionare l’impronta per accedere al sistema.")
    newLang.SetElementValue("AlreadyScannedIDNumberDialogText", "Hai già scansionato la tua carta d'identità")
    newLang.SetElementValue("SignHere", "Firma qui :")
    newLang.SetElementValue("SignClear", "Cancella")
    newLang.SetElementValue("SignCancel", "Annulla")
    newLang.SetElementValue("SignNext", "Prossimo")
    newLang.SetElementValue("SignInfoText", "Firma usando il mouse o il touchpad")
    newLang.SetElementValue("EmployeeNo", "Impiegato N.°")
    newLang.SetElementValue("CheckIn", "Check in")
    newLang.SetElementValue("CheckOut", "Check out")
    newLang.SetElementValue("ElemId_DetailsButton", "Dettagli")
    newLang.SetElementValue("StaffPressNameToSignIn", "Clicca sul nome per accedere")
    newLang.SetElementValue("StaffListSearch", "Cerca")
    newLang.SetElementValue("StaffCheckInOut", "Check in/out")
    newLang.SetElementValue("StaffMyLogsHistory", "Cronologia registri")
    newLang.SetElementValue("StaffAttendanceList", "Elenco delle presenze")
    newLang.SetElementValue("StaffMyDetails", "Dettagli")
    newLang.SetElementValue("EmergencyListActivation", "ATTIVAZIONE DI EMERGENZA")
    newLang.SetElementValue("EmergencyListExit", "ESCI")
    newLang.SetElementValue("EmergencyListPrintACopy", "STAMPA UNA COPIA")
    newLang.SetElementValue("Code", "itl")
    newLang.SetElementValue("ElemId_StaffButton", "Personale")
    newLang.SetElementValue("ElemId_VisitorButton", "Visitatore")
    ' Version 93 only touched languages that existed then, so the new language must carry the
    ' queue keys itself.
    newLang.SetElementValue("QueueButton", "Numero coda")
    newLang.SetElementValue("QueueButtonSmall", "Coda")
    newLang.SetElementValue("ElemId_CallButton", "Chiama")
    newLang.SetElementValue("BackButton", "Indietro")
    newLang.SetElementValue("ElemId_ManuallyCheckoutEnterFirstAndLastName", "Nome (Inserisci nome e cognome)")
    newLang.SetElementValue("ShowMessageForDoNotLoginVisitorIfPrebookedBadgeIsPrinted", "Prenotazione anticipata nel sistema effettuata. Contatta la reception per ulteriori informazioni.")
    newLang.SetElementValue("CloseButton", "Chiudi")
    newLang.SetElementValue("AgreeButton", "Accetta")
    newLang.SetElementValue("DisagreeButton", "Rifiuta")
    newLang.SetElementValue("EmailForGDPRText", "Indirizzo email per informazioni RGPD:")
    newLang.SetElementValue("HelpTextLabel", "Invia quando si chiude il modulo")
    newLang.SetElementValue("SolveZo", "SolveZo")
    newLang.SetElementValue("EasyVisit", "EasyVisit")
    newLang.SetElementValue("ConnectVisit", "ConnectVisit")
    newLang.SetElementValue("WebCamHeaderTextLable", "Guarda la fotocamera sopra questa scritta")
    newLang.SetElementValue("WebCamPhotoTakenInSecTextLable", "La foto verrà scattata tra 10 secondi")
    newLang.SetElementValue("WebCamConfirmationTextLable", "Ti piace la foto?")
    newLang.SetElementValue("WebCamRetakeButton", "RIFALLA")
    newLang.SetElementValue("WebCamNextButton", "PROSSIMO")

    newLang.SetElementValue("Get ticket here!", "Ottieni qui il biglietto!")
    newLang.SetElementValue("You are not logged in!", "Nessun accesso effettuato!")
    newLang.SetElementValue("Card activation", "Attivazione del pass")
    newLang.SetElementValue("Activate your pass card in RFID reader To the right. Wait for green light before remove card.", "Attiva il tuo pass nel lettore RFID a destra. Aspetta la luce verde prima di rimuovere il pass.")
    newLang.SetElementValue("Please try again !", "Riprova !")
    newLang.SetElementValue("HelpMessage", "Messaggio di aiuto !")
    newLang.SetElementValue("HelpButton", "Aiuto")
    newLang.SetElementValue("Card activation is in process", "Attivazione del pass in corso")
    newLang.SetElementValue("Your mobile number", "Il tuo numero di cellulare")
    newLang.SetElementValue("Send", "Invia")
    ' Version 95 ran before this language existed, so the GDPR key is set here with its own text.
    newLang.SetElementValue("GDPRButton", "RGPD")
    newLang.LanguageFlag = My.Resources.Resources.flag_itl

    'Add language to the list
    '------------------------
    _globalSettings.VisitorScreenLanguage.LanguageList.Add(newLang)

    'Increment the Global Setting version
    '------------------------------------
    _globalSettings.GlobalVersion = 96

  End Sub
#End Region

#Region " UpgradeGlobalVersion97 "
  ''' <summary>
  ''' Moves the SMS gateway host in the request command of the visitor, host and alert-recipient
  ''' messaging settings.
  ''' </summary>
  Private Sub UpgradeGlobalVersion97()
    'Move the sms provider address in all messaging settings.

    'Get all locations to lokup for HostMessagingSettings and VisitorMessagingSettings
    Dim locationGetList As BsLocationGetList = New BsLocationGetList()
    Dim session As ServiceSession = New ServiceSession()
    session.ExecuteDataContextService(locationGetList)
    Dim locationList As Location.List = locationGetList.Result

    ' Messaging settings whose LocationID matches no returned location are not touched. For each
    ' location only the first matching entry in each collection is changed.
    For Each locationItem In locationList

      'Update all VisitorMessaginSettings for this location
      Dim visitorMessagingSettings = _globalSettings.VisitorMessagingSettings.Where(Function(x) x.LocationID = locationItem.ID.Number).FirstOrDefault()
      ' A location with no settings in this collection is skipped.
      If (Not visitorMessagingSettings Is Nothing) Then
        ' Contains is case-sensitive, and the match includes the port. A command using another
        ' port or a different letter case keeps its old address.
        If (visitorMessagingSettings.SMSMailSettings.HTTPRequestCommand.Contains("sms-pro.net:44343")) Then
          ' Replace changes every occurrence, so a command holding the old host twice gets both
          ' updated. The rest of the command, such as the path and the parameters, stays
          ' unchanged.
          visitorMessagingSettings.SMSMailSettings.HTTPRequestCommand = visitorMessagingSettings.SMSMailSettings.HTTPRequestCommand.Replace("sms-pro.net:44343", "sms-pro.se:44343")
        End If
      End If

      'Update all HostMessaginSettings for this location
      visitorMessagingSettings = _globalSettings.HostMessagingSettings.Where(Function(x) x.LocationID = locationItem.ID.Number).FirstOrDefault()
      ' The same variable is reused for the host settings. The test and the replacement are the
      ' same as for the visitor settings above.
      If (Not visitorMessagingSettings Is Nothing) Then
        If (visitorMessagingSettings.SMSMailSettings.HTTPRequestCommand.Contains("sms-pro.net:44343")) Then
          visitorMessagingSettings.SMSMailSettings.HTTPRequestCommand = visitorMessagingSettings.SMSMailSettings.HTTPRequestCommand.Replace("sms-pro.net:44343", "sms-pro.se:44343")
        End If
      End If

      'Update all AlertRecipientMessagingSettings for this location
      visitorMessagingSettings = _globalSettings.AlertRecipientMessagingSettings.Where(Function(x) x.LocationID = locationItem.ID.Number).FirstOrDefault()
      ' The same update is applied to the alert-recipient settings of this location.
      If (Not visitorMessagingSettings Is Nothing) Then
        If (visitorMessagingSettings.SMSMailSettings.HTTPRequestCommand.Contains("sms-pro.net:44343")) Then
          visitorMessagingSettings.SMSMailSettings.HTTPRequestCommand = visitorMessagingSettings.SMSMailSettings.HTTPRequestCommand.Replace("sms-pro.net:44343", "sms-pro.se:44343")
        End If
      End If

    Next

    'Increment the Global Setting version
    '------------------------------------
    _globalSettings.GlobalVersion = 97

  End Sub
#End Region
End Class
