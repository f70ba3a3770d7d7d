' Steps 77 to 89 of a numbered upgrade of the shared _globalSettings object live here. Each step
' edits the visitor-screen language list or the directory settings list, then writes its own
' number into GlobalVersion. Steps 82 and 85 also change the separately stored local settings
' through LoadLocalSettings and SaveLocalSettings. Later steps build on earlier ones. Steps 81 and
' 82 fill the Polish entry that step 80 creates. Step 88 blanks two keys that steps 83 and 86
' filled, and step 89 puts one of them back for English and Swedish only.
Imports Alnovik.BusinessServices

Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices

Imports SolveZo.Provider

Partial Public Class GlobalSettingsVersionManager

#Region "members"

#End Region

    ''' <summary>
    ''' Replaces three Swedish and three English labels, but only where the label still holds the
    ''' exact old default text, so a label that already has other text is left alone. For example,
    ''' an English "Host" value of "Host" becomes "Host Name", while "Reception" stays "Reception".
    ''' </summary>
    Private Sub UpgradeGlobalVersion77()

        ' Correct the visitor name, company and host labels
        For Each lang As VisitorLanguage In _globalSettings.VisitorScreenLanguage.LanguageList

            ' An entry counts as Swedish if either its ID or its "Code" element matches. This
            ' means an entry that has code "swe" but a different ID is updated as well.
            If lang.ID = "_language_id_swe" OrElse lang.GetElementValue("Code") = "swe" Then
                If lang.GetElementValue("VisitorName") = "Namn" Then
                    lang.SetElementValue("VisitorName", "Ditt namn")
                End If
                If lang.GetElementValue("VisitorCompany") = "Företag" Then
                    lang.SetElementValue("VisitorCompany", "Ditt företag")
                End If
                If lang.GetElementValue("Host") = "Värd" Then
                    lang.SetElementValue("Host", "Besöksmottagare")
                End If
            End If

            ' English uses the same ID-or-Code test. Each of the three labels is checked and
            ' replaced on its own, so an entry can have one label updated and the others left as
            ' they are.
            If lang.ID = "_language_id_eng" OrElse lang.GetElementValue("Code") = "eng" Then
                If lang.GetElementValue("VisitorName") = "Name" Then
                    lang.SetElementValue("VisitorName", "Your name")
                End If
                If lang.GetElementValue("VisitorCompany") = "Company" Then
                    lang.SetElementValue("VisitorCompany", "Your company")
                End If
                If lang.GetElementValue("Host") = "Host" Then
                    lang.SetElementValue("Host", "Host Name")
                End If
            End If

        Next

        ' The version number is written only after the loop finishes. If the loop throws,
        ' GlobalVersion keeps its previous value.
        _globalSettings.GlobalVersion = 77

    End Sub

    ''' <summary>
    ''' Sets the "Card activation is in process" element for six fixed language IDs, overwriting any
    ''' value already there. The element key is the English sentence itself, and the English entry
    ''' gets that same sentence as its value. Entries with any other ID get nothing here. The Polish
    ''' entry added in step 80 receives this key in step 82, and the Finnish entry receives it when
    ''' step 86 creates it.
    ''' </summary>
    Private Sub UpgradeGlobalVersion78()

        For Each vLang As VisitorLanguage In _globalSettings.VisitorScreenLanguage.LanguageList

            If vLang.ID = "_language_id_eng" Then
                vLang.SetElementValue("Card activation is in process", "Card activation is in process")
            End If

            If vLang.ID = "_language_id_swe" Then
                vLang.SetElementValue("Card activation is in process", "Kortaktivering pågår")
            End If

            ' "_language_id_no" and "_language_id_den" receive the identical string.
            If vLang.ID = "_language_id_no" Then
                vLang.SetElementValue("Card activation is in process", "Kortaktivering er i gang")
            End If

            If vLang.ID = "_language_id_den" Then
                vLang.SetElementValue("Card activation is in process", "Kortaktivering er i gang")
            End If

            If vLang.ID = "_language_id_ger" Then
                vLang.SetElementValue("Card activation is in process", "Die Kartenaktivierung ist in Bearbeitung")
            End If

            ' "_language_id_aus" receives the same German string as "_language_id_ger".
            If vLang.ID = "_language_id_aus" Then
                vLang.SetElementValue("Card activation is in process", "Die Kartenaktivierung ist in Bearbeitung")
            End If

        Next

        _globalSettings.GlobalVersion = 78

    End Sub

    ''' <summary>
    ''' Trims user names of Active Directory settings down to the part after the last backslash.
    ''' Settings of any other DirectoryType are not touched.
    ''' </summary>
    Private Sub UpgradeGlobalVersion79()
        For Each ads As ADSetting In _globalSettings.ADSList
            If ads.DirectoryType = DirectoryTypes.ActiveDirectory Then
                ' When the name has no backslash, the assignment is skipped and the name is kept
                ' as it is.
                If ads.UserName.Contains("\") Then
                    Dim pos As Integer = ads.UserName.LastIndexOf("\")
                    ' Because LastIndexOf is used, every prefix is dropped, however many
                    ' backslashes there are. Example: "CORP\sub\jdoe" has length 13 and pos 8, so
                    ' Substring(9, 13 - 8 - 1 = 4) gives "jdoe". A name ending in a backslash
                    ' gives a length of 0 and so becomes an empty string.
                    ads.UserName = ads.UserName.Substring(pos + 1, ads.UserName.Length - pos - 1)
                End If
            End If
        Next
        _globalSettings.GlobalVersion = 79
    End Sub

    ''' <summary>
    ''' Appends a new Polish entry that carries only its display name, flag, kiosk visibility and
    ''' "Code" element. All screen texts are added later by steps 81 and 82, which find the entry by
    ''' the ID set here.
    ''' </summary>
    Private Sub UpgradeGlobalVersion80()
        ' Adding Polish Language
        Dim lang As New VisitorLanguage
        lang.ID = "_language_id_pol"
        lang.LanguageDisplayName = "Polish"
        lang.IsVisibleAtKiosk = False
        ' The flag image comes from the project's embedded resources.
        lang.LanguageFlag = My.Resources.flag_pol
        lang.SetElementValue("Code", "pol")
        _globalSettings.VisitorScreenLanguage.LanguageList.Add(lang)
        _globalSettings.GlobalVersion = 80
    End Sub

    ''' <summary>
    ''' Fills a first set of Polish labels on the entry with ID "_language_id_pol". If no entry has
    ''' that ID, the loop changes nothing, but the version is still set to 81.
    ''' </summary>
    Private Sub UpgradeGlobalVersion81()
        For Each vLang As VisitorLanguage In _globalSettings.VisitorScreenLanguage.LanguageList

            If vLang.ID = "_language_id_pol" Then
                vLang.SetElementValue("Host", "Osoba odwiedzana")
                vLang.SetElementValue("LoginButton", "Zaloguj sie")
                vLang.SetElementValue("LoginMultipleCheck", "Zaloguj wiecej osób z tej samej firmy")
                vLang.SetElementValue("VisitorCompany", "Firma")
                vLang.SetElementValue("VisitorName", "Imie i nazwisko")
                vLang.SetElementValue("NextButton", "Nastepny")
                vLang.SetElementValue("FinishButton", "Zakoncz")
                vLang.SetElementValue("StartButton", "Start")
                vLang.SetElementValue("EmergencyListExit", "ZAMKNIJ")
                ' Rewrites "Code" with the same "pol" value that step 80 already set.
                vLang.SetElementValue("Code", "pol")
                vLang.SetElementValue("CloseButton", "Zamknij")
                ' These six elements get English text as values for the Polish entry. Step 82
                ' overwrites every one of them with Polish text.
                vLang.SetElementValue("EmailForGDPRText", "Mail this text to:")
                vLang.SetElementValue("WebCamHeaderTextLable", "Look in the camera above this text")
                vLang.SetElementValue("WebCamPhotoTakenInSecTextLable", "Photo is taken in 10 sec")
                vLang.SetElementValue("WebCamConfirmationTextLable", "Are you happy with the picture?")
                vLang.SetElementValue("WebCamRetakeButton", "RETAKE")
                vLang.SetElementValue("WebCamNextButton", "NEXT")

            End If
        Next
        _globalSettings.GlobalVersion = 81
    End Sub
    ''' <summary>
    ''' Overwrites the Polish entry's texts with a much larger set. Keys from step 81 are replaced,
    ''' and keys such as "LoginButton" and "NextButton" get values with Polish diacritics. The step
    ''' then clears a range of scanner COM port values in the local settings.
    ''' </summary>
    Private Sub UpgradeGlobalVersion82()

        For Each vLang As VisitorLanguage In _globalSettings.VisitorScreenLanguage.LanguageList

            '''' copied from BsGlobalSettingsGet from Provider
            If vLang.ID = "_language_id_pol" Then
                vLang.SetElementValue("Host", "Osoba odwiedzana")
                vLang.SetElementValue("LoginButton", "Zaloguj się")
                vLang.SetElementValue("LogoutButton", "Wyloguj się")
                vLang.SetElementValue("ClearformButton", "Wyczyść formularz")
                vLang.SetElementValue("LoginMultipleCheck", "Zaloguj więcej osób z tej samej firmy")
                vLang.SetElementValue("VisitorCompany", "Firma")
                vLang.SetElementValue("VisitorName", "Imię i nazwisko")
                vLang.SetElementValue("WebCamInfo", "Po wybraniu opcji 'Zaloguj się' zostanie wykonane zdjęcie")
                vLang.SetElementValue("PreviousButton", "Poprzedni")
                vLang.SetElementValue("NextButton", "Następny")
                vLang.SetElementValue("FinishButton", "Zakończ")
                vLang.SetElementValue("StartButton", "Start")
                vLang.SetElementValue("PrebookedVisitors", "Wstępnie zarezerwowani goście")
                vLang.SetElementValue("NewVisitorCbItem", "Zarejestruj się jako nowy gość")
                vLang.SetElementValue("NewVisitorCbItemChooseName", "Wybierz nazwę")
                vLang.SetElementValue("Question Number :", "Numer pytania :")
                vLang.SetElementValue("Emergency", "Drukowanie listy alarmowej F11")
                vLang.SetElementValue("PrintingBadgeDialogText", "Drukowanie identyfikatora")
                vLang.SetElementValue("PrintingParkingBadgeDialogText", "Drukowanie karty parkingowej")
                vLang.SetElementValue("HostImageSuggestionText", "Propozycje gospodarzy")
                vLang.SetElementValue("VisitorNotAllowedDialogText", "Nie można się zalogować, skontaktuj się z administratorem.")
                vLang.SetElementValue("VisitorIDNumber", "Numer ID")
                vLang.SetElementValue("VisitorTelephone", "Nr telefonu gościa")
                vLang.SetElementValue("VisitorCellPhone", "Nr telefonu komórkowego gościa")
                vLang.SetElementValue("VisitorEmailID", "Adres email gościa")
                vLang.SetElementValue("VisitorDescription", "Opis gościa")
                vLang.SetElementValue("VisitorDepartment", "Oddział gościa")
                vLang.SetElementValue("VisitorLocation", "Lokalizacja gościa")
                vLang.SetElementValue("VisitorCitizenship", "Obywatelstwo gościa")
                vLang.SetElementValue("VisitorCarRegistrationNo", "Nr rejestracji samochodu gościa")
                vLang.SetElementValue("VisitorIDNumberExist", "Numer ID już istnieje")
                vLang.SetElementValue("VisitorIDNumberEnterOrScan", "Wprowadź swój numer identyfikacyjny lub zeskanuj kartę identyfikacyjną w czytniku")
                vLang.SetElementValue("VisitorIDNumberNotFound", "SolveZo nie może znaleźć Twojego numeru identyfikacyjnego w systemie. Skontaktuj się z gospodarzem")
                vLang.SetElementValue("FingerScanPromptDialogHeaderText", "Czytnik linii papilarnych")
                vLang.SetElementValue("FingerScanPromptDialogInfoText", "Umieść palec w czytniku palców. Następnym razem, gdy się zalogujesz, zaloguj się tylko za pomocą czytnika linii papilarnych")
                vLang.SetElementValue("FingerScanPromptDialogCloseText", "Poczekaj na zamknięcie okna")
                vLang.SetElementValue("FailureTextFingerScanningPromptText", "Niestety system nie mógł odczytać twoich odcisków palców")
                vLang.SetElementValue("FailLogonWithoutScanFingerPromptText", "Nie możesz się zalogować bez odczytania odcisków palców")
                vLang.SetElementValue("ClickHereToCloseNowText", "Kliknij tutaj aby zamknąć")
                vLang.SetElementValue("FingerScanActivactionText", "Czytnik linii papilarnych jest włączony. Jeśli wcześniej się zarejestrowałeś, możesz zalogować się, skanując palec")
                vLang.SetElementValue("AlreadyScannedIDNumberDialogText", "Twoja karta identyfikacyjna jest już załadowana")
                vLang.SetElementValue("SignHere", "Zarejestruj się :")
                vLang.SetElementValue("SignClear", "Wyczyść")
                vLang.SetElementValue("SignCancel", "Anuluj")
                vLang.SetElementValue("SignNext", "Następny")
                vLang.SetElementValue("SignInfoText", "Zaloguj się za pomocą wskaźnika myszy lub palca")
                vLang.SetElementValue("EmployeeNo", "Nr pracownika")
                vLang.SetElementValue("CheckIn", "Zamelduj się")
                vLang.SetElementValue("CheckOut", "Wymelduj się")
                vLang.SetElementValue("ElemId_DetailsButton", "Szczegóły")
                vLang.SetElementValue("StaffPressNameToSignIn", "Naciśnij nazwę aby się zalogować")
                vLang.SetElementValue("StaffListSearch", "Szukaj")
                vLang.SetElementValue("StaffCheckInOut", "Zamelduj się / Wymelduj się")
                vLang.SetElementValue("StaffMyLogsHistory", "Moja historia logowania")
                vLang.SetElementValue("StaffAttendanceList", "Lista obecności")
                vLang.SetElementValue("StaffMyDetails", "Moje szczegóły")
                vLang.SetElementValue("EmergencyListActivation", "Lista awaryjna")
                vLang.SetElementValue("EmergencyListExit", "Wyjście z listy awaryjnej")
                vLang.SetElementValue("EmergencyListPrintACopy", "Wydruk listy awaryjnej")
                vLang.SetElementValue("Code", "pol")
                vLang.SetElementValue("ElemId_StaffButton", "Personel")
                vLang.SetElementValue("ElemId_VisitorButton", "Gość")
                vLang.SetElementValue("ElemId_CallButton", "Zadzwoń")
                vLang.SetElementValue("BackButton", "Powrót")
                vLang.SetElementValue("ElemId_ManuallyCheckoutEnterFirstAndLastName", "Nazwa (wprowadź imię i nazwisko)")
                vLang.SetElementValue("ShowMessageForDoNotLoginVisitorIfPrebookedBadgeIsPrinted", "Jesteś wstępnie zarezerwowany w systemie. W celu uzyskania dalszych informacji prosimy o kontakt z recepcją.")
                vLang.SetElementValue("CloseButton", "Zamknij")
                vLang.SetElementValue("AgreeButton", "Zgadzam się")
                vLang.SetElementValue("DisagreeButton", "Nie zgadzam się")
                vLang.SetElementValue("EmailForGDPRText", "Adres pocztowy do informacji o RODO :")
                vLang.SetElementValue("HelpTextLabel", "Wysłane po zamknięciu formularza")
                vLang.SetElementValue("SolveZo", "SolveZo")
                vLang.SetElementValue("EasyVisit", "EasyVisit")
                vLang.SetElementValue("ConnectVisit", "ConnectVisit")
                vLang.SetElementValue("WebCamHeaderTextLable", "Spójrz w kamerę nad tym tekstem")
                vLang.SetElementValue("WebCamPhotoTakenInSecTextLable", "Zdjęcie zostanie zrobione w ciągu 10 sekund")
                vLang.SetElementValue("WebCamConfirmationTextLable", "Czy jesteś zadowolony ze zdjęcia?")
                vLang.SetElementValue("WebCamRetakeButton", "Powtórz zdjęcie")
                vLang.SetElementValue("WebCamNextButton", "Następny")
                vLang.SetElementValue("Get ticket here!", "Odbierz swój bilet tutaj!")
                vLang.SetElementValue("You are not logged in!", "Nie jesteś zalogowany!")
                ' The four card-activation keys keep English text as their Polish values. The last
                ' value ends with a trailing space that its key does not have.
                vLang.SetElementValue("Card activation", "Card activation")
                vLang.SetElementValue("Activate your pass card in RFID reader To the right. Wait for green light before remove card.", "Activate your pass card in RFID reader To the right. Wait for green light before remove card. ")
                vLang.SetElementValue("Please try again !", "Please try again !")
                vLang.SetElementValue("Card activation is in process", "Card activation is in process")

            End If

        Next

        ' Local settings are a separate object from _globalSettings. Changes to them only persist
        ' through the SaveLocalSettings call at the end of this method.
        Dim localSettings As SolveZoLocalSettings = LoadLocalSettings()

        ' Port numbers 1 through 5 become 0; any other value is kept. For example, 3 becomes 0,
        ' while 0 and 6 stay as they are.
        If localSettings.ScannerCOMPort >= 1 And localSettings.ScannerCOMPort <= 5 Then

            localSettings.ScannerCOMPort = 0
        End If
        ' Finally, set the upgrade number
        _globalSettings.GlobalVersion = 82

        ' And save the local settings
        SaveLocalSettings(localSettings)
    End Sub
    ''' <summary>
    ''' Adds the assistance-prompt and mobile-number keys for the English and Swedish entries only.
    ''' Step 88 later blanks both keys for every entry, and step 89 restores only "Your mobile
    ''' number".
    ''' </summary>
    Private Sub UpgradeGlobalVersion83()

        For Each vLang As VisitorLanguage In _globalSettings.VisitorScreenLanguage.LanguageList

            '''' copied from BsGlobalSettingsGet from Provider
            If vLang.ID = "_language_id_eng" Then
                vLang.SetElementValue("Ask for assistance, click here", "Ask for assistance, click here")
                vLang.SetElementValue("Your mobile number", "Your mobile number")
            End If
            If vLang.ID = "_language_id_swe" Then
                vLang.SetElementValue("Ask for assistance, click here", "För assistans klicka här")
                vLang.SetElementValue("Your mobile number", "Ditt mobilnummer")
            End If

        Next

        _globalSettings.GlobalVersion = 83
    End Sub

    ''' <summary>
    ''' Adds the "Send" label for English and Swedish. Other entries, including Polish, are not
    ''' given this key here.
    ''' </summary>
    Private Sub UpgradeGlobalVersion84()

        For Each vLang As VisitorLanguage In _globalSettings.VisitorScreenLanguage.LanguageList
            If vLang.ID = "_language_id_eng" Then
                vLang.SetElementValue("Send", "Send")
            End If
            If vLang.ID = "_language_id_swe" Then
                vLang.SetElementValue("Send", "Skicka")
            End If
        Next
        _globalSettings.GlobalVersion = 84
    End Sub

    ''' <summary>
    ''' When the kiosk location-change option is on and the stored location name is empty, fills the
    ''' local settings' location name from LocationId. The matching name is looked up in the list of
    ''' locations.
    ''' </summary>
    Private Sub UpgradeGlobalVersion85()
        Dim localSettings As SolveZoLocalSettings = LoadLocalSettings()

        ' The location list is fetched by running BsLocationGetList through a new ServiceSession
        ' and reading its Result. This query runs before the condition below is checked, so it
        ' happens even when nothing will be changed.
        Dim bsGetLocationList As New BsLocationGetList
        Dim serviceSession As New ServiceSession

        serviceSession.ExecuteDataContextService(bsGetLocationList)
        Dim listOfLocation As SolveZo.BusinessObjects.Location.List = bsGetLocationList.Result

        ' AndAlso stops at the first false test, so a Nothing localSettings never reaches the
        ' property reads. Only an exactly empty Location triggers the lookup; a name that holds
        ' only whitespace is kept.
        If localSettings IsNot Nothing AndAlso localSettings.ActivateChangeLocationAtKiosk AndAlso localSettings.Location = String.Empty Then
            For Each location As SolveZo.BusinessObjects.Location In listOfLocation
                If location IsNot Nothing Then
                    ' Compares LocationId with each location's ID.Number. Every match assigns, so
                    ' with duplicate numbers the last match wins, and with no match Location stays
                    ' empty. Example: LocationId 4 and a location numbered 4 named "Main" give
                    ' Location = "Main".
                    If localSettings.LocationId = location.ID.Number Then
                        localSettings.Location = location.LocationName
                    End If
                End If
            Next
        End If
        _globalSettings.GlobalVersion = 85
        ' The local settings are saved whether or not the lookup changed anything.
        SaveLocalSettings(localSettings)


    End Sub

    ''' <summary>
    ''' Builds a complete Finnish entry in a single step, unlike Polish, which took three steps. It
    ''' also includes the card-activation, assistance, mobile-number and "Send" keys, because steps
    ''' 78, 83 and 84 ran before this entry existed. Like steps 80 and 87, it appends the entry
    ''' without checking the list for an entry with the same ID.
    ''' </summary>
    Private Sub UpgradeGlobalVersion86()

        ' Adding FinLanguage
        Dim VLFLang As New VisitorLanguage
        VLFLang.ID = "_language_id_fin"
        VLFLang.LanguageDisplayName = "Finnish"

        VLFLang.IsVisibleAtKiosk = False


        VLFLang.SetElementValue("Host", "Ylläpito")
        VLFLang.SetElementValue("LoginButton", "Kirjaudu sisään")
        VLFLang.SetElementValue("LogoutButton", "Kirjaudu ulos")
        VLFLang.SetElementValue("ClearformButton", "Tyhjennä lomake")
        VLFLang.SetElementValue("LoginMultipleCheck", "Kirjaa sisään useampi henkilö samasta yrityksestä")
        VLFLang.SetElementValue("WebCamInfo", "Kuvasi otetaan, kun painat kirjautumispainiketta")
        VLFLang.SetElementValue("VisitorCompany", "Yritys")
        VLFLang.SetElementValue("VisitorName", "Nimi")
        VLFLang.SetElementValue("NextButton", "Seuraava")
        VLFLang.SetElementValue("StartButton", "Aloita")
        VLFLang.SetElementValue("PreviousButton", "Edellinen")
        VLFLang.SetElementValue("FinishButton", "Valmis")
        VLFLang.SetElementValue("PrebookedVisitors", "Vierailijat, joilla on ennakkovaraus")
        VLFLang.SetElementValue("NewVisitorCbItem", "Kirjaudu sisään uutena vierailijana")
        VLFLang.SetElementValue("Question Number :", "Kysymyksen numero:")
        VLFLang.SetElementValue("NewVisitorCbItemChooseName", "Valitse nimi")
        VLFLang.SetElementValue("Emergency", "Hätälista: paina F11")
        VLFLang.SetElementValue("PrintingBadgeDialogText", "Vierailijan kortin tulostaminen")
        VLFLang.SetElementValue("PrintingParkingBadgeDialogText", "Pysäköintikortin tulostaminen")
        VLFLang.SetElementValue("HostImageSuggestionText", "Majoittajan ehdotus")
        VLFLang.SetElementValue("VisitorNotAllowedDialogText", "Sisäänkirjautuminen ei onnistu. Ota yhteys ylläpitäjään.")
        VLFLang.SetElementValue("VisitorIDNumber", "Henkilötunnus")
        VLFLang.SetElementValue("VisitorTelephone", "Vierailijan puhelinnumero")
        VLFLang.SetElementValue("VisitorCellPhone", "Vierailijan matkapuhelinnumero")
        VLFLang.SetElementValue("VisitorEmailID", "Vierailijan sähköpostiosoite")
        VLFLang.SetElementValue("VisitorDescription", "Vierailijan kuvaus")
        VLFLang.SetElementValue("VisitorDepartment", "Vierailijan yksikkö")
        VLFLang.SetElementValue("VisitorLocation", "Vierailijan sijainti")
        VLFLang.SetElementValue("VisitorCitizenship", "Vierailijan kansalaisuus")
        VLFLang.SetElementValue("VisitorCarRegistrationNo", "Vierailijan auton rekisteritunnus")
        VLFLang.SetElementValue("VisitorIDNumberExist", "Tämä henkilötunnus on jo järjestelmässä.")
        VLFLang.SetElementValue("VisitorIDNumberEnterOrScan", "Anna henkilötunnuksesi tai skannaa henkilökorttisi")
        VLFLang.SetElementValue("VisitorIDNumberNotFound", "Järjestelmä ei löytänyt henkilötunnustasi tietokannasta. Ota yhteyttä majoittajaasi")
        VLFLang.SetElementValue("FingerScanPromptDialogHeaderText", "Sormenjälkitunnistus")
        VLFLang.SetElementValue("FingerScanPromptDialogInfoText", "Laita sormesi sormenjälkitunnistimeen. Kun seuraavan kerran kirjaudut järjestelmään, voit kirjautua sisään helposti laittamalla sormesi sormenjälkitunnistimeen")
        VLFLang.SetElementValue("FingerScanPromptDialogCloseText", "sekuntia, lomake suljetaan")
        VLFLang.SetElementValue("FailureTextFingerScanningPromptText", "Sormenjäljen tunnistaminen epäonnistui")
        VLFLang.SetElementValue("FailLogonWithoutScanFingerPromptText", "Et pääse kirjautumaan skannaamatta sormeasi")
        VLFLang.SetElementValue("ClickHereToCloseNowText", "Sulje nyt napsauttamalla tätä")
        VLFLang.SetElementValue("FingerScanActivactionText", "Sormenjälkitunnistin on aktivoitu. Jos olet rekisteröitynyt aikaisemmin, voit kirjautua tähän järjestelmään helposti sormenjälkitunnistuksella.")
        VLFLang.SetElementValue("AlreadyScannedIDNumberDialogText", "Olet jo skannannut henkilökorttisi")
        VLFLang.SetElementValue("SignHere", "Allekirjoita tähän:")
        VLFLang.SetElementValue("SignClear", "Tyhjennä")
        VLFLang.SetElementValue("SignCancel", "Peruuta")
        VLFLang.SetElementValue("SignNext", "Seuraava")
        VLFLang.SetElementValue("SignInfoText", "Allekirjoita hiiren tai kosketuslevyn avulla")
        VLFLang.SetElementValue("EmployeeNo", "Työntekijän nro")
        VLFLang.SetElementValue("CheckIn", "Sisäänkirjaus")
        VLFLang.SetElementValue("CheckOut", "Uloskirjaus")
        VLFLang.SetElementValue("ElemId_DetailsButton", "Tiedot")
        VLFLang.SetElementValue("StaffPressNameToSignIn", "Kirjaudu sisään painamalla nimeä")
        VLFLang.SetElementValue("StaffListSearch", "Etsi")
        VLFLang.SetElementValue("StaffCheckInOut", "Sisäänkirjaus/uloskirjaus")
        VLFLang.SetElementValue("StaffMyLogsHistory", "Omat lokit -historia")
        VLFLang.SetElementValue("StaffAttendanceList", "Läsnäololuettelo")
        VLFLang.SetElementValue("StaffMyDetails", "Omat tiedot")
        VLFLang.SetElementValue("EmergencyListActivation", "HÄTÄAKTIVOINTI")
        VLFLang.SetElementValue("EmergencyListExit", "POISTU")
        VLFLang.SetElementValue("EmergencyListPrintACopy", "KOPION TULOSTAMINEN")
        VLFLang.SetElementValue("Code", "fin")
        VLFLang.SetElementValue("ElemId_StaffButton", "Henkilökunta")
        VLFLang.SetElementValue("ElemId_VisitorButton", "Vierailija")
        VLFLang.SetElementValue("ElemId_CallButton", "Soita")
        VLFLang.SetElementValue("BackButton", "Takaisin")
        VLFLang.SetElementValue("ElemId_ManuallyCheckoutEnterFirstAndLastName", "Nimi (syötä etu- ja sukunimi)")
        VLFLang.SetElementValue("ShowMessageForDoNotLoginVisitorIfPrebookedBadgeIsPrinted", "Sinulla on järjestelmässä ennakkovaraus. Lisätietoja saat vastaanotosta.")
        VLFLang.SetElementValue("CloseButton", "Sulje")
        VLFLang.SetElementValue("AgreeButton", "Hyväksyn")
        VLFLang.SetElementValue("DisagreeButton", "En hyväksy")
        VLFLang.SetElementValue("EmailForGDPRText", "GDPR-tietojen sähköpostiosoite:")
        VLFLang.SetElementValue("HelpTextLabel", "Lähettää, kun lomake suljetaan")
        VLFLang.SetElementValue("SolveZo", "SolveZo")
        VLFLang.SetElementValue("EasyVisit", "EasyVisit")
        VLFLang.SetElementValue("ConnectVisit", "ConnectVisit")
        VLFLang.SetElementValue("WebCamHeaderTextLable", "Katso tämän tekstin yläpuolella olevaan kameraan")
        VLFLang.SetElementValue("WebCamPhotoTakenInSecTextLable", "Kuva otetaan 10 sekunnin kuluttua")
        VLFLang.SetElementValue("WebCamConfirmationTextLable", "Oletko tyytyväinen kuvaan?")
        VLFLang.SetElementValue("WebCamRetakeButton", "OTA UUDELLEEN")
        VLFLang.SetElementValue("WebCamNextButton", "SEURAAVA")
        VLFLang.SetElementValue("Get ticket here!", "Hanki lippu täältä!")
        VLFLang.SetElementValue("You are not logged in!", "Et ole kirjautunut sisään!")
        VLFLang.SetElementValue("Card activation", "Card activation")
        VLFLang.SetElementValue("Activate your pass card in RFID reader To the right. Wait for green light before remove card.", "Activate your pass card in RFID reader To the right. Wait for green light before remove card. ")
        VLFLang.SetElementValue("Please try again !", "Please try again !")
        VLFLang.SetElementValue("Card activation is in process", "Card activation is in process")

        ' Step 88 blanks these two keys again for every entry, including this one. Step 89 does
        ' not restore them for Finnish.
        VLFLang.SetElementValue("Ask for assistance, click here", "Ask for assistance, click here")
        VLFLang.SetElementValue("Your mobile number", "Your mobile number")
        VLFLang.SetElementValue("Send", "Send")

        ' The flag comes from the embedded resource flag_fin and is set before the entry is added
        ' to the list.
        VLFLang.LanguageFlag = My.Resources.flag_fin

        _globalSettings.VisitorScreenLanguage.LanguageList.Add(VLFLang)

        _globalSettings.GlobalVersion = 86

    End Sub

    ''' <summary>
    ''' Appends a Latvian entry that has only its ID, display name, flag, kiosk visibility and
    ''' "Code" element "lat". None of steps 77 to 89 give it any screen texts.
    ''' </summary>
    Private Sub UpgradeGlobalVersion87()
        ' Adding Latvian Language
        Dim VLALang As New VisitorLanguage
        VLALang.ID = "_language_id_lat"

        VLALang.LanguageDisplayName = "Latvian"
        VLALang.IsVisibleAtKiosk = False
        VLALang.SetElementValue("Code", "lat")
        VLALang.LanguageFlag = My.Resources.flag_lat
        _globalSettings.VisitorScreenLanguage.LanguageList.Add(VLALang)

        _globalSettings.GlobalVersion = 87
    End Sub

    ''' <summary>
    ''' Sets both keys to an empty string on every entry in the list, whatever its ID. This covers
    ''' the entries added in steps 80, 86 and 87, and overwrites the English, Swedish and Finnish
    ''' values written earlier.
    ''' </summary>
    Private Sub UpgradeGlobalVersion88()
        For Each vLang As VisitorLanguage In _globalSettings.VisitorScreenLanguage.LanguageList
            ' set this setting for all languages 
            vLang.SetElementValue("Ask for assistance, click here", "")
            vLang.SetElementValue("Your mobile number", "")

        Next

        _globalSettings.GlobalVersion = 88
    End Sub

    ''' <summary>
    ''' Restores "Your mobile number" for English and Swedish only. After steps 83 to 89, "Ask for
    ''' assistance, click here" is empty for every entry, and "Your mobile number" is empty for
    ''' every entry except English and Swedish.
    ''' </summary>
    Private Sub UpgradeGlobalVersion89()
        For Each vLang As VisitorLanguage In _globalSettings.VisitorScreenLanguage.LanguageList
            If vLang.ID = "_language_id_eng" Then
                vLang.SetElementValue("Your mobile number", "Your mobile number")
            End If
            If vLang.ID = "_language_id_swe" Then
                vLang.SetElementValue("Your mobile number", "Ditt mobilnummer")
            End If

        Next

        _globalSettings.GlobalVersion = 89
    End Sub


End Class
