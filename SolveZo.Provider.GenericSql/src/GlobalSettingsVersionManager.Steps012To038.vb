' Upgrades the shared _globalSettings object one schema step at a time, from version 12 to 38.
' Each private step edits _globalSettings in place and then sets GlobalVersion to its own number,
' so the stored version always records the last step that was applied. Later steps build on
' earlier ones: step 17 removes an order entry that step 16 inserted, step 28 corrects the
' auto-logout time that step 17 computes, and step 37 replaces Swedish texts that step 29 wrote.
' Most steps write Swedish and English text elements into the built-in visitor languages. Steps
' 12, 14 and 38 also read local settings, the database licence settings or the location list from
' outside _globalSettings.
Imports System.Data.SqlClient
Imports SolveZo.BusinessObjects
Imports SolveZo.Utility
Imports Alnovik.Common
Imports Alnovik.Common.Enums
Imports SolveZo.Localization
Imports Alnovik.Provider.GenericSql
Imports Alnovik.Utility
Imports Alnovik.BusinessServices

Imports Alnovik.Common.SQLConnectionUtility
Imports Alnovik.Common.SqlException

Imports System.Data.SqlServerCe
Imports System.Drawing
Imports System.Windows.Forms

Partial Public Class GlobalSettingsVersionManager

  ''' <summary>
  ''' Turns the old batch parking print settings into a hidden, non-deletable internal badge
  ''' template. Its print settings are fed to the local settings as a badge printer entry, and the
  ''' two old batch print setting objects are then cleared.
  ''' </summary>
  Private Sub UpgradeGlobalVersion12()

    Dim wifiBadge As New BusinessObjects.Badge
    wifiBadge.ID = Guid.NewGuid.ToString("N")
    wifiBadge.IsDeletable = False
    wifiBadge.IsEditable = False
    wifiBadge.IsInternalTemplate = True


    ' The badge takes the parking print settings object before the global field is set to Nothing
    ' further down, so these settings survive on the badge after the global field is cleared.
    wifiBadge.BadgePrintSetting = _globalSettings.BatchParkingPrintSettings
    wifiBadge.BadgeType = BatchPrintSettings.BadgeTypes.WIFI

    wifiBadge.InternalName = "__wifi_badge_name"
    ' The badge is given the result of CloneByXml, not the global layout object itself, so setting
    ' the orientation on the next line targets the badge's layout rather than
    ' _globalSettings.BadgePrintLayout.
    wifiBadge.BadgePrintLayout = CloneByXml(_globalSettings.BadgePrintLayout)
    wifiBadge.BadgePrintLayout.printOrientation = _globalSettings.BatchParkingPrintSettings.printOrientation

    ' Both parking fonts come from the global layout, which is left untouched. The label font also
    ' supplies the family name for every control in the loop below.
    Dim xmlParkingLabelFont As XmlSerializableFont = _globalSettings.BadgePrintLayout.XmlParkingLabelFont
    Dim xmlVlueParkingFont As XmlSerializableFont = _globalSettings.BadgePrintLayout.XmlParkingValueFont

    For Each t As ControlInfo In wifiBadge.BadgePrintSetting.ControlInfoList

      ' ToLower makes the match ignore case, so "Label" and "LABEL" both take the first branch.
      ' Any other control type keeps its size and style but still gets the family name and, if
      ' enabled, the centring.
      Select Case t.ControlType.ToLower

        Case "label", "date", "udf"
          t.fontSetting.NewFontSize = xmlVlueParkingFont.Size
          t.fontSetting.NewFontStyle = xmlVlueParkingFont.Style

        Case "textfield"
          t.fontSetting.NewFontSize = xmlParkingLabelFont.Size
          t.fontSetting.NewFontStyle = xmlParkingLabelFont.Style

      End Select

      ' Centring is only switched on, never off. When IsTextCenter is False, each control keeps
      ' the alignment it already had.
      If _globalSettings.BadgePrintLayout.IsTextCenter Then
        t.fontSetting.NewTextAllign = StringAlignment.Center
      End If
      t.fontSetting.NewFontName = xmlParkingLabelFont.Family

    Next

    ' The badge is added hidden, so it exists as an internal template without being offered as a
    ' normal visible badge.
    wifiBadge.IsVisible = False
    _globalSettings.BadgeList.Add(wifiBadge)


    ' Both old batch settings are cleared only after they have been copied into the badge and its
    ' layout orientation has been read. Moving these two lines above that point would make the
    ' earlier reads use Nothing.
    _globalSettings.BatchParkingPrintSettings = Nothing
    _globalSettings.BatchPrintSettings = Nothing

    ' The printer choice for the new badge comes from the machine's parking-specific local
    ' options. The new printer entry is joined to the badge only through its ID.
    Dim locSetting As SolveZoLocalSettings = LoadLocalSettings()
    Dim ps As New BusinessObjects.BadgePrinter
    ps.BadgeId = wifiBadge.ID


    ps.BadgePrinterSpecificID = locSetting.BadgePrinterSpecificIDParking
    ps.UseBadgePrinting = locSetting.UseBadgePrintingParking
    ps.BadgePrinterUseDefault = locSetting.BadgePrinterUseDefaultParking

    locSetting.BadgePrinterList.Add(ps)

    locSetting.RemeberLastOptions.UseContactInfo = False
    locSetting.RemeberLastOptions.UsePrintoutOptionVisible = False

    _globalSettings.GlobalVersion = 12

    ' Only the local settings are saved here. The changes to _globalSettings, including the
    ' version number set above, exist only in memory when this step returns.
    SaveLocalSettings(locSetting)


  End Sub

  ''' <summary>
  ''' Only languages whose ID is exactly the Swedish or English built-in ID are changed. Any other
  ''' language in the list passes through the loop untouched. Every later text step keeps this same
  ''' rule.
  ''' </summary>
  Private Sub UpgradeGlobalVersion13()
    For Each l As BusinessObjects.VisitorLanguage In _globalSettings.VisitorScreenLanguage.LanguageList

      If l.ID = "_language_id_swe" Then
        l.SetElementValue("HostImageSuggestionText", "Förslag värdar")
      End If

      If l.ID = "_language_id_eng" Then
        l.SetElementValue("HostImageSuggestionText", "Host suggestion")
      End If

    Next

    _globalSettings.GlobalVersion = 13
  End Sub

  ''' <summary>
  ''' The four licence fields are copied one by one from the separately loaded DB licence settings
  ''' into _globalSettings.DBLicence. Any other members of the loaded object are not carried over.
  ''' </summary>
  Private Sub UpgradeGlobalVersion14()
    'During the upgrade of global_settings.xml we should move the dblicence to global_settings.xml

    Dim old_dbSetting As BusinessObjects.DBLicenceSettings = LoadDBLicenceSettings()
    _globalSettings.DBLicence.DBID = old_dbSetting.DBID
    _globalSettings.DBLicence.DBName = old_dbSetting.DBName
    _globalSettings.DBLicence.DBCreatedDate = old_dbSetting.DBCreatedDate
    _globalSettings.DBLicence.DBInstalledMachineName = old_dbSetting.DBInstalledMachineName

    _globalSettings.GlobalVersion = 14
  End Sub

  Private Sub UpgradeGlobalVersion15()
    For Each l As BusinessObjects.VisitorLanguage In _globalSettings.VisitorScreenLanguage.LanguageList

      If l.ID = "_language_id_swe" Then
        l.SetElementValue("VisitorNotAllowedDialogText", "Går inte att logga in, kontakta ansvarig.")
      End If

      If l.ID = "_language_id_eng" Then
        l.SetElementValue("VisitorNotAllowedDialogText", "Not possible to log in, contact administrator")
      End If

    Next

    _globalSettings.GlobalVersion = 15
  End Sub

  ''' <summary>
  ''' Turns on the three fixed fields, names them, and puts their IDs at the front of the field
  ''' order.
  ''' </summary>
  Private Sub UpgradeGlobalVersion16()
    With _globalSettings.UserDefinedFields

      .FixedField1.Active = True
      .FixedField2.Active = True
      .FixedField3.Active = True

      .FixedField1.Name = "* Visitor"
      .FixedField2.Name = "* Company"
      .FixedField3.Name = "* Host"

      ' Each Insert goes to position 0, so the IDs are inserted in reverse to end up in the order
      ' F1, F2, F3. For example, [A, B] becomes [F1, F2, F3, A, B]. Nothing checks for existing
      ' entries, so an ID already in the list would appear twice.
      .FieldOrderIDList.Insert(0, "F3")
      .FieldOrderIDList.Insert(0, "F2")
      .FieldOrderIDList.Insert(0, "F1")

    End With

    _globalSettings.GlobalVersion = 16

  End Sub

  Private Sub UpgradeGlobalVersion17()
    With _globalSettings.UserDefinedFields

      ' Takes F2, which step 16 inserted, back out of the field order. FixedField2 itself stays
      ' active and keeps its name.
      .FieldOrderIDList.Remove("F2")

    End With

    Try
      ' Turns the stored hour count into a time of day on today's date. For example,
      ' AutoLogoutVisitorHours = 18 gives today at 18:00:00. An hour outside 0 to 23, such as 24,
      ' makes the Date constructor throw, and the catch below falls back to the current time.
      _globalSettings.AutoLogoutVisitorAtTime = New Date(Date.Now.Year, Date.Now.Month, Date.Now.Day, _globalSettings.AutoLogoutVisitorHours, 0, 0)
    Catch ex As Exception
      _globalSettings.AutoLogoutVisitorAtTime = Date.Now
    End Try

    _globalSettings.GlobalVersion = 17
  End Sub

  Private Sub UpgradeGlobalVersion18()
    With _globalSettings.ADSList
      ' Every directory entry is set to ActiveDirectory, whatever its type was before.
      For Each ads As ADSetting In .List
        ads.DirectoryType = DirectoryTypes.ActiveDirectory
      Next
    End With

    _globalSettings.GlobalVersion = 18

  End Sub

  ''' <summary>
  ''' Renames the date control types on every badge's controls to their date-and-time forms. All
  ''' other control types are left as they are.
  ''' </summary>
  Private Sub UpgradeGlobalVersion19()
    For Each currentBadge As Badge In _globalSettings.BadgeList

      For Each ctl As ControlInfo In currentBadge.BadgePrintSetting.ControlInfoList

        'we need to update datetime fields only - skip other type of control

        Select Case ctl.ControlType

          ' The match uses the exact text "Date" or "ValidDate", without the ToLower used in step
          ' 12. The new names do not match either case, so running this loop again changes nothing
          ' further.
          Case "Date"
            ctl.ControlType = "DateTime" 'we need to change control type from Date to DateTime
          Case "ValidDate"
            ctl.ControlType = "ValidDateTime" 'we need to change control type from ValidDate to ValidDateTime

        End Select

      Next
    Next

    _globalSettings.GlobalVersion = 19

  End Sub

  Private Sub UpgradeGlobalVersion20()
    For Each l As BusinessObjects.VisitorLanguage In _globalSettings.VisitorScreenLanguage.LanguageList
      If l.ID = "_language_id_swe" Then
        l.SetElementValue("VisitorTelephone", "Besökares Telefon")
        l.SetElementValue("VisitorCellPhone", "Besökares Mobiltelefon")
        l.SetElementValue("VisitorEmailID", "Besökares E-post")
        l.SetElementValue("VisitorDescription", "Besökares Beskrivning")
        l.SetElementValue("VisitorDepartment", "Besökares Avdelningen")
        l.SetElementValue("VisitorLocation", "Besökares Plats")
      End If
      If l.ID = "_language_id_eng" Then
        l.SetElementValue("VisitorTelephone", "Visitor Telephone")
        l.SetElementValue("VisitorCellPhone", "Visitor Cellphone")
        l.SetElementValue("VisitorEmailID", "Visitor Email")
        l.SetElementValue("VisitorDescription", "Visitor Description")
        l.SetElementValue("VisitorDepartment", "Visitor Department")
        l.SetElementValue("VisitorLocation", "Visitor Location")
      End If
    Next

    _globalSettings.GlobalVersion = 20
  End Sub

  Private Sub UpgradeGlobalVersion21()
    ' Sets the display names of the four prebook confirmation states and adds their order IDs.
    _globalSettings.PrebookConfirmationSettings.BlackListed.Name = "Black Listed"
    _globalSettings.PrebookConfirmationSettings.NotValid.Name = "Not Valid"
    _globalSettings.PrebookConfirmationSettings.Valid.Name = "Valid"
    _globalSettings.PrebookConfirmationSettings.VIP.Name = "VIP"
    ' Add appends to the end of the list, so P1 to P4 follow any entries already present, in that
    ' order, with no check for duplicates.
    _globalSettings.PrebookConfirmationSettings.FieldOrderIDList.Add("P1")
    _globalSettings.PrebookConfirmationSettings.FieldOrderIDList.Add("P2")
    _globalSettings.PrebookConfirmationSettings.FieldOrderIDList.Add("P3")
    _globalSettings.PrebookConfirmationSettings.FieldOrderIDList.Add("P4")

    _globalSettings.GlobalVersion = 21
  End Sub

  Private Sub UpgradeGlobalVersion22()
    For Each l As BusinessObjects.VisitorLanguage In _globalSettings.VisitorScreenLanguage.LanguageList
      If l.ID = "_language_id_swe" Then
        l.SetElementValue("VisitorIDNumber", "ID Nummer")
        l.SetElementValue("VisitorIDNumberExist", "ID numret finns redan sedan tidigare")
      End If
      If l.ID = "_language_id_eng" Then
        l.SetElementValue("VisitorIDNumber", "ID Number")
        l.SetElementValue("VisitorIDNumberExist", "This ID Number already exist.")
      End If
    Next

    _globalSettings.GlobalVersion = 22
  End Sub

  Private Sub UpgradeGlobalVersion23()
    For Each l As BusinessObjects.VisitorLanguage In _globalSettings.VisitorScreenLanguage.LanguageList
      If l.ID = "_language_id_swe" Then
        l.SetElementValue("VisitorIDNumberEnterOrScan", "Ange ditt ID Nummer eller skanna ditt ID kort i läsaren")
        l.SetElementValue("VisitorIDNumberNotFound", "SolveZo kunde inte hitta ditt ID Nummer i systemet. Var good kontakta din värd eller reception")

        l.SetElementValue("FingerScanPromptDialogHeaderText", "Fingeravtrycksläsare")
        l.SetElementValue("FingerScanPromptDialogInfoText", "Placera fingret i fingeravläsaren. Nästa gång du loggar in, loggar du in med enbart fingeravtrycksläsare")
        l.SetElementValue("FingerScanPromptDialogCloseText", "sek, tills formuläret stängs")
        l.SetElementValue("FailureTextFingerScanningPromptText", "Systemet kunde tyvärr inte läsa ditt fingeravtryck")
        l.SetElementValue("FailLogonWithoutScanFingerPromptText", "Du kan inte logga in utan att läsa av ditt fingeravtryck")
      End If
      If l.ID = "_language_id_eng" Then
        l.SetElementValue("VisitorIDNumberEnterOrScan", "Enter your ID Number or scan your ID Card")
        l.SetElementValue("VisitorIDNumberNotFound", "System could not find your ID Number in the database. Please contact your host")

        l.SetElementValue("FingerScanPromptDialogHeaderText", "Fingerprint Scan")
        l.SetElementValue("FingerScanPromptDialogInfoText", "Put your finger in fingerprint scanner. Next time you login to system you just need to put your finger in fingerprint scanner to sign in")
        l.SetElementValue("FingerScanPromptDialogCloseText", "sec, form will close")
        l.SetElementValue("FailureTextFingerScanningPromptText", "Fail to capture Finger print image")
        l.SetElementValue("FailLogonWithoutScanFingerPromptText", "You are not logon without scan your finger")
      End If
    Next

    _globalSettings.GlobalVersion = 23
  End Sub

  Private Sub UpgradeGlobalVersion24()
    For Each l As BusinessObjects.VisitorLanguage In _globalSettings.VisitorScreenLanguage.LanguageList
      If l.ID = "_language_id_swe" Then
        l.SetElementValue("VisitorCitizenship", "Besökares Medborgarskap")
      End If
      If l.ID = "_language_id_eng" Then
        l.SetElementValue("VisitorCitizenship", "Visitor Citizenship")
      End If
    Next

    _globalSettings.GlobalVersion = 24
  End Sub

  'We remove fingerprinting
  Private Sub UpgradeGlobalVersion25()
    ' Only the version number moves here, and no settings are changed. Later steps still go on
    ' writing fingerprint texts.
    _globalSettings.GlobalVersion = 25

  End Sub

  Private Sub UpgradeGlobalVersion26()
    For Each l As BusinessObjects.VisitorLanguage In _globalSettings.VisitorScreenLanguage.LanguageList
      If l.ID = "_language_id_swe" Then
        l.SetElementValue("FingerScanActivactionText", "Fingeravtrycksläsare är aktiverad. Om du registrerat dig tidigare, kan du logga in genom att skanna ditt finger")
        l.SetElementValue("AlreadyScannedIDNumberDialogText", "Ditt ID-kort är redan inläst")
      End If
      If l.ID = "_language_id_eng" Then
        l.SetElementValue("FingerScanActivactionText", "Finger print scanner is activated. If you registered before you can just scan your finger to logon to this system.")
        l.SetElementValue("AlreadyScannedIDNumberDialogText", "You are already scan your ID Card")
      End If
    Next

    _globalSettings.GlobalVersion = 26
  End Sub

  Private Sub UpgradeGlobalVersion27()
    For Each l As BusinessObjects.VisitorLanguage In _globalSettings.VisitorScreenLanguage.LanguageList
      If l.ID = "_language_id_swe" Then
        l.SetElementValue("SignHere", "Signera här :")

        l.SetElementValue("SignClear", "Radera")
        l.SetElementValue("SignCancel", "Avbryt")
        l.SetElementValue("SignNext", "Nästa")
        l.SetElementValue("SignInfoText", "Signera med muspekare eller fingret")

      End If
      If l.ID = "_language_id_eng" Then
        l.SetElementValue("SignHere", "Sign Here :")

        l.SetElementValue("SignClear", "Clear")
        l.SetElementValue("SignCancel", "Cancel")
        l.SetElementValue("SignNext", "Next")
        l.SetElementValue("SignInfoText", "Sign name using mouse pad or touch pad")
      End If
    Next
    _globalSettings.GlobalVersion = 27

  End Sub

  Private Sub UpgradeGlobalVersion28()
    ' Targets a time of exactly midnight, judged on hour and minute only; seconds are ignored.
    ' This is what step 17 produces when AutoLogoutVisitorHours is 0. For example, 00:00 becomes
    ' today at 23:59. Any other time, including a fallback Date.Now that is not at midnight, is
    ' kept.
    If _globalSettings.AutoLogoutVisitorAtTime.Hour = 0 AndAlso _globalSettings.AutoLogoutVisitorAtTime.Minute = 0 Then
      _globalSettings.AutoLogoutVisitorAtTime = New Date(Date.Now.Year, Date.Now.Month, Date.Now.Day, 23, 59, 0)
    End If

    _globalSettings.GlobalVersion = 28
  End Sub

  Private Sub UpgradeGlobalVersion29()
    For Each l As BusinessObjects.VisitorLanguage In _globalSettings.VisitorScreenLanguage.LanguageList
      If l.ID = "_language_id_swe" Then
        l.SetElementValue("EmployeeNo", "Anställningsnummer")
        l.SetElementValue("CheckIn", "Checka in")
        l.SetElementValue("CheckOut", "Checka ut")

      End If
      If l.ID = "_language_id_eng" Then
        l.SetElementValue("EmployeeNo", "Employee No")
        l.SetElementValue("CheckIn", "Check in")
        l.SetElementValue("CheckOut", "Check out")
      End If
    Next
    _globalSettings.GlobalVersion = 29

  End Sub

  Private Sub UpgradeGlobalVersion30()
    For Each l As BusinessObjects.VisitorLanguage In _globalSettings.VisitorScreenLanguage.LanguageList
      If l.ID = "_language_id_swe" Then

        l.SetElementValue("EmergencyListActivation", "AKTIVERA UTRYMNING")
        l.SetElementValue("EmergencyListExit", "STÄNG")
        l.SetElementValue("EmergencyListPrintACopy", "UTSKRIFT AV KOPIA")


      End If

      If l.ID = "_language_id_eng" Then

        l.SetElementValue("EmergencyListActivation", "EMERGENCY ACTIVATION")
        l.SetElementValue("EmergencyListExit", "EXIT")
        l.SetElementValue("EmergencyListPrintACopy", "PRINT A COPY")

      End If
    Next

    _globalSettings.GlobalVersion = 30

  End Sub

  Private Sub UpgradeGlobalVersion31()
    For Each l As BusinessObjects.VisitorLanguage In _globalSettings.VisitorScreenLanguage.LanguageList

      If l.ID = "_language_id_swe" Then
        ' The Code element stores a short language code alongside each built-in language ID.
        l.SetElementValue("Code", "swe")
      End If

      If l.ID = "_language_id_eng" Then
        l.SetElementValue("Code", "eng")
      End If

    Next

    _globalSettings.GlobalVersion = 31

  End Sub

  Private Sub UpgradeGlobalVersion32()
    For Each l As BusinessObjects.VisitorLanguage In _globalSettings.VisitorScreenLanguage.LanguageList
      If l.ID = "_language_id_swe" Then
        l.SetElementValue("StaffPressNameToSignIn", "Klicka på namnet för att stämpla in")
        l.SetElementValue("StaffListSearch", "Sök")
        l.SetElementValue("ElemId_StaffButton", "Anställd")
        l.SetElementValue("ElemId_VisitorButton", "Besökare")
        l.SetElementValue("ElemId_CallButton", "Ring upp")
        l.SetElementValue("BackButton", "Tillbaka")
        l.SetElementValue("ElemId_ManuallyCheckoutEnterFirstAndLastName", "Namn (Ange namn och sedan Logga ut)")
      End If

      If l.ID = "_language_id_eng" Then
        l.SetElementValue("StaffPressNameToSignIn", "Press name to sign in")
        l.SetElementValue("StaffListSearch", "Search")
        l.SetElementValue("ElemId_StaffButton", "Staff")
        l.SetElementValue("ElemId_VisitorButton", "Visitor")
        l.SetElementValue("ElemId_CallButton", "Call")
        l.SetElementValue("BackButton", "Back")
        l.SetElementValue("ElemId_ManuallyCheckoutEnterFirstAndLastName", "Name (Enter First and Last Name)")
      End If
    Next

    _globalSettings.GlobalVersion = 32
  End Sub

  Private Sub UpgradeGlobalVersion33()
    For Each l As BusinessObjects.VisitorLanguage In _globalSettings.VisitorScreenLanguage.LanguageList

      If l.ID = "_language_id_swe" Then
        l.SetElementValue("ElemId_DetailsButton", "Detaljer")
      End If

      If l.ID = "_language_id_eng" Then
        l.SetElementValue("ElemId_DetailsButton", "Details")
      End If

    Next

    _globalSettings.GlobalVersion = 33
  End Sub

  Private Sub UpgradeGlobalVersion34()
    For Each l As BusinessObjects.VisitorLanguage In _globalSettings.VisitorScreenLanguage.LanguageList

      If l.ID = "_language_id_swe" Then
        l.SetElementValue("StaffMyLogsHistory", "Min logg")
        l.SetElementValue("StaffAttendanceList", "Närvarolista")
        l.SetElementValue("StaffMyDetails", "Detaljer")

      End If


      If l.ID = "_language_id_eng" Then
        l.SetElementValue("StaffMyLogsHistory", "My Logs History")
        l.SetElementValue("StaffAttendanceList", "Attendance List")
        l.SetElementValue("StaffMyDetails", "My Details")

      End If

    Next

    _globalSettings.GlobalVersion = 34
  End Sub

  Private Sub UpgradeGlobalVersion35()
    For Each l As BusinessObjects.VisitorLanguage In _globalSettings.VisitorScreenLanguage.LanguageList

      If l.ID = "_language_id_swe" Then
        ' Both languages get the same value, so this text reads the same whatever language is
        ' selected.
        l.SetElementValue("SolveZo", "SolveZo")
      End If

      If l.ID = "_language_id_eng" Then
        l.SetElementValue("SolveZo", "SolveZo")
      End If

    Next

    _globalSettings.GlobalVersion = 35
  End Sub

  Private Sub UpgradeGlobalVersion36()
    For Each l As BusinessObjects.VisitorLanguage In _globalSettings.VisitorScreenLanguage.LanguageList

      If l.ID = "_language_id_swe" Then
        l.SetElementValue("StaffCheckInOut", "Logga in/ut")
      End If

      If l.ID = "_language_id_eng" Then
        l.SetElementValue("StaffCheckInOut", "Check in/out")
      End If

    Next

    _globalSettings.GlobalVersion = 36
  End Sub

  ''' <summary>
  ''' Only the Swedish language is updated. It replaces the CheckIn and CheckOut texts that step 29
  ''' wrote, while the English texts from step 29 stay as they were.
  ''' </summary>
  Private Sub UpgradeGlobalVersion37()

    For Each l As BusinessObjects.VisitorLanguage In _globalSettings.VisitorScreenLanguage.LanguageList

      If l.ID = "_language_id_swe" Then

        l.SetElementValue("CheckIn", "Logga in")
        l.SetElementValue("CheckOut", "Logga ut")

      End If

    Next

    _globalSettings.GlobalVersion = 37
  End Sub

  Private Sub UpgradeGlobalVersion38()
    'prepare all settings
    'assign to every location

    Dim bs As New BusinessServices.BsLocationGetList

    Dim ss As New ServiceSession()
    ' The location list is read through the business service. bs.Result is used only after
    ' ExecuteDataContextService has run the service.
    ss.ExecuteDataContextService(bs)

    ' When there are no locations nothing is added, but the version still moves to 38.
    Dim locations As BusinessObjects.Location.List = bs.Result

    ' Each location gets three messaging entries, one in each of three lists, all keyed by the
    ' location's ID number. The entries are filled from the global visitor, host and
    ' alert-recipient settings, so every location starts with the same values.
    For Each currentLocation As BusinessObjects.Location In locations
      'now grab all we can and inseert record in every location

      Dim messagingSettingForVisitor As New BusinessObjects.MessagingSetting
      messagingSettingForVisitor.LocationID = currentLocation.ID.Number
      messagingSettingForVisitor.MailSettings = _globalSettings.VisitorMail
      messagingSettingForVisitor.SMSMailSettings = _globalSettings.VisitorSMS
      _globalSettings.VisitorMessagingSettings.Add(messagingSettingForVisitor)

      Dim messagingSettingForHost As New BusinessObjects.MessagingSetting
      messagingSettingForHost.LocationID = currentLocation.ID.Number
      messagingSettingForHost.MailSettings = _globalSettings.HostMail
      messagingSettingForHost.SMSMailSettings = _globalSettings.HostSMS
      _globalSettings.HostMessagingSettings.Add(messagingSettingForHost)

      ' The alert-recipient entry is given only mail settings, while the visitor and host entries
      ' above also get SMS settings.
      Dim messagingSettingArecipient As New BusinessObjects.MessagingSetting
      messagingSettingArecipient.LocationID = currentLocation.ID.Number
      messagingSettingArecipient.MailSettings = _globalSettings.AlertRecipientSettings.MailSetting
      _globalSettings.AlertRecipientMessagingSettings.Add(messagingSettingArecipient)

    Next

    ' The version is set to 38 after the loop whether or not any entries were added. A failure in
    ' the service call or the loop stops the step before this line, so the version stays at 37.
    _globalSettings.GlobalVersion = 38
  End Sub

End Class
