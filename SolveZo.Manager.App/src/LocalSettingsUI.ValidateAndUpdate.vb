' Manages the local settings page: it fills option lists, shows whether the scanner program is
' running, validates the page and copies every control value into the local settings object. On
' load, InitDialog fills the printer and language lists before SynchControls runs.
' ValidateSettings checks required fields in order and stops at the first failure. It can also
' confirm the VisitQ PIN with a server call, remembering success in _visitQueuePinChecked.
' UpdateSettings depends on those checks, for example when it converts the keyboard Y text with
' CInt. It writes into _localSettings, reads _globalSettings and can save every location through a
' business service.
Imports System.Drawing.Printing
Imports SolveZo.BusinessObjects
Imports SolveZo.Common

Partial Class LocalSettingsUI
  Inherits SolveZo.Manager.App.SettingsPageBase

  ''' <summary>
  ''' Fills the alternative scan ID list in the order UpdateSettings maps by text: ID number 1,
  ''' telephone 2, cell phone 3, visitor ID 4 and PIN 5.
  ''' </summary>
  Private Sub FillOtherScanIdTypeValue()
    cmbOtherScanIdTypeValue.Items.Clear()
    cmbOtherScanIdTypeValue.Items.Add(ManagerApplication.Singleton.Resources.Strings.LocalSettingsUI_OtherScanIdVisitorIdNumber)
    cmbOtherScanIdTypeValue.Items.Add(ManagerApplication.Singleton.Resources.Strings.LocalSettingsUI_OtherScanIdVisitorTelePhone)
    cmbOtherScanIdTypeValue.Items.Add(ManagerApplication.Singleton.Resources.Strings.LocalSettingsUI_OtherScanIdVisitorCellPhone)
    cmbOtherScanIdTypeValue.Items.Add(ManagerApplication.Singleton.Resources.Strings.LocalSettingsUI_OtherScanIdVisitorId)
    ' The PIN entry is listed only when the global booking ID format flag is True, so value 5 can
    ' be chosen only on such setups.
    If _globalSettings.BookingIDFormat = True Then
      cmbOtherScanIdTypeValue.Items.Add(ManagerApplication.Singleton.Resources.Strings.LocalSettingsUI_OtherScanIdVisitorPIN)
    End If
    ' Starts with nothing selected, so the text is empty and no Case in UpdateSettings matches
    ' until the user picks an entry.
    cmbOtherScanIdTypeValue.SelectedIndex = -1
  End Sub
#Region "Scanner apllication startup with windows component colour in UI"

  ' Indicate the state of scanner application whether running or not with RED and GREEN lights.

  Private Sub IndicateScannerStartup()
    ' The two pictures get opposite visibility from the process check, so normally exactly one
    ' light shows.
    Me.picGreen.Visible = IsProcessRunning(SCANNERFILENAME)
    Me.picRed.Visible = Not IsProcessRunning(SCANNERFILENAME)
    ' Moves the red light onto the green one's position, so both lights occupy one spot in the
    ' layout.
    Me.picRed.Location = Me.picGreen.Location
  End Sub
  ''' <summary>
  ''' Matches by prefix on ProcessName, which has no ".exe" extension. For example, "Scan" would
  ''' match both "Scanner" and "ScanTool". It returns True on the first match found among all local
  ''' processes.
  ''' </summary>
  Public Function IsProcessRunning(ByVal name As String) As Boolean
    For Each clsProcess As Process In Process.GetProcesses()
      If clsProcess.ProcessName.StartsWith(name) Then Return True
    Next
    Return False
  End Function
  ''' <summary>
  ''' Handles every process whose name starts with the prefix, not just the first one found.
  ''' </summary>
  Public Sub CloseProcess(ByVal name As String)
    For Each clsProcess As Process In Process.GetProcesses()

      If clsProcess.ProcessName.StartsWith(name) Then
        ' CloseMainWindow returns False when the process has no main window or the close message
        ' cannot be sent; only then is the process killed. A process that gets the message but
        ' keeps running is left alone.
        If Not clsProcess.CloseMainWindow() Then
          clsProcess.Kill()
        End If
      End If

    Next

  End Sub
#End Region
#Region "Validate All Change Setings"
  ''' <summary>
  ''' Runs its checks in a fixed order; the first failure shows a message and returns False, so
  ''' later checks are skipped. Returning True lets the page be saved.
  ''' </summary>
  Protected Overrides Function ValidateSettings() As Boolean
    Dim appRes As ManagerResources = ManagerApplication.Singleton.Resources
    ' The printer name is required only when the specific-printer option is chosen, and the combo
    ' text is checked rather than its selection.
    If radSelectedPrint.Checked = True AndAlso cmbSelectedPrinter.Text = String.Empty Then
      appRes.ShowMessage(appRes.Strings.LocalSettingsUI_TextSelectPrinter, appRes.Strings.LocalSettingsUI_TextUncompleteInfo)
      cmbSelectedPrinter.Focus()
      Return False
    End If
    ' The same rule applies to the language: the text is required only when a specific language is
    ' chosen.
    If radLangUseSpecific.Checked = True AndAlso cmbLanguage.Text = String.Empty Then
      appRes.ShowMessage(appRes.Strings.LocalSettingsUI_TextSelectLanguage, appRes.Strings.LocalSettingsUI_TextUncompleteInfo)
      cmbLanguage.Focus()
      Return False
    End If

    ' A location is always required. An item whose ID number is 0 counts as no selection.
    If cmbLocation.SelectedItem Is Nothing OrElse CType(cmbLocation.SelectedItem, Location).ID.Number = 0 Then
      appRes.ShowMessage(ManagerApplication.Singleton.Resources.Strings.MainUI_msgPleaseSelectLocation, ManagerApplication.Singleton.Resources.Strings.LocationPage_msgLocation)
      Return False
    End If
    ' The text must be a whole number here. UpdateSettings converts this text with CInt.
    Dim keyboardY As Integer
    ' TryParse rejects text such as "abc" or numbers outside the Integer range. Either would make
    ' the later CInt throw, while text such as "120" passes.
    If txtKeyboardBottomLocationY.Text = String.Empty OrElse Not Integer.TryParse(txtKeyboardBottomLocationY.Text, keyboardY) Then
      appRes.ShowMessage("Keyboard loaction should not be empty", "Keyboard Location")
      Return False
    End If
    ' Blocks the save only when simple queue is on and both the stored default host ID is 0 and
    ' the host text box is empty; either one being set is enough.
    If chkActivateSimpleQueueModule.Checked = True AndAlso _localSettings.DefaultHostIdSimpleQueueVisitor = 0 AndAlso txtDefaultHostSimpleQueueVisitor.Text = String.Empty Then
      appRes.ShowMessage(appRes.Strings.VisitorBaseUI_msgMustSetDefaultHostforQueueVisitor, appRes.Strings.CommonApplication_WarningText)
      Return False
    End If

    ' Courier follows the same rule with its own stored host ID and text box, and shows the same
    ' message text as the simple queue check.
    If chkActivateCourierModule.Checked = True AndAlso _localSettings.DefaultHostIdCourierVisitor = 0 AndAlso txtDefaultHostCourierVisit.Text = String.Empty Then
      appRes.ShowMessage(appRes.Strings.VisitorBaseUI_msgMustSetDefaultHostforQueueVisitor, appRes.Strings.CommonApplication_WarningText)
      Return False
    End If
    'Getpinnumber access only if password is right
    'Validate the visitq password from the VQServer(through web service call)
    If _visitQueuePinChecked = False Then
      ' The PIN check runs only when both the queue module and the VisitQ module are ticked;
      ' otherwise the method returns True from the outer branches.
      If chkActivateQueueModule.Checked = True Then
        If chkActivateVisitQueueModule.Checked = True Then
          ' The server is contacted only when both address and PIN are filled; if either is empty,
          ' validation passes without a call.
          If txtVisitQueueAddress.Text <> String.Empty AndAlso txtVisitQueuePin.Text <> String.Empty Then
            Try
              Dim ticketSetting As New SolveZo.BusinessObjects.VisitQueueTicketSetting
              Dim pinResponse As New SolveZo.BusinessObjects.VisitQueueTicketSetting.VisitQueueTicketRespond
              ' Sends the entered address and PIN to the server, and the reply's message field
              ' decides the result.
              pinResponse = ticketSetting.SendValidatePinRequest(txtVisitQueueAddress.Text, txtVisitQueuePin.Text)
              ' The comparison is an exact, case-sensitive match with "true", so a reply such as
              ' "True" counts as a rejection.
              If pinResponse.message = "true" Then
                ' The accepted PIN is written to the local settings here, during validation,
                ' before UpdateSettings runs.
                _localSettings.VisitQueuePin = txtVisitQueuePin.Text
                ' After one successful check, _visitQueuePinChecked skips the server call on later
                ' validations of this page.
                _visitQueuePinChecked = True
                Return True
              Else
                ' A rejected PIN is stored as "0" and the save is blocked.
                _localSettings.VisitQueuePin = "0"
                With ManagerApplication.Singleton.Resources
                  .ShowMessage(.Strings.LocalSettingsUI_msgVisitQueuePinInValid, "VisitQ")
                End With
                Return False
              End If
            Catch ex As Exception
              ' Any failure during the server call blocks the save, and its message is shown.
              appRes.ShowMessage(ex.Message, "VisitQ")
              Return False
            End Try
          Else
            ' From this point every branch returns, so the VisitQ check is always the last step
            ' and passing it ends validation.
            Return True
          End If
        Else
          Return True
        End If
      Else
        Return True
      End If
    Else
      Return True
    End If
  End Function
#End Region
#Region "Save All Changed settings "
  ''' <summary>
  ''' Copies each control into currentSetting and also changes some controls, such as the start
  ''' screen box, before reading them. It can also save every location through a business service,
  ''' then finishes with UpdateBadgeSettings.
  ''' </summary>
  Protected Overrides Sub UpdateSettings()
    Dim currentSetting As SolveZoLocalSettings = _localSettings

    ' SetStartVisitAppOnReboot is called only when the box differs from its value at load, so an
    ' unchanged box makes no call.
    If Me.chkStartup.Checked <> _initialStartUpValue Then
      currentSetting.SetStartVisitAppOnReboot(Me.chkStartup.Checked)
    End If

    ' Save Selected Location 
    currentSetting.Location = String.Empty
    ' Builds the display location from the location and sub-location. With location "Main" and
    ' sub-location "Lobby" this gives "Main - Lobby". With only a sub-location it gives "Lobby",
    ' with only a location "Main", and with neither it stays empty.
    If cmbLoggedInLocation.SelectedItem IsNot Nothing AndAlso CType(cmbLoggedInLocation.SelectedItem, ChangeLocationSetting).SubLocationName <> String.Empty Then
      If cmbLocation.SelectedItem Is Nothing Then
        currentSetting.Location = CType(cmbLoggedInLocation.SelectedItem, ChangeLocationSetting).SubLocationName
      Else
        currentSetting.Location = CType(cmbLocation.SelectedItem, Location).LocationName + " - " + CType(cmbLoggedInLocation.SelectedItem, ChangeLocationSetting).SubLocationName
      End If
    Else
      If cmbLocation.SelectedItem IsNot Nothing Then
        currentSetting.Location = CType(cmbLocation.SelectedItem, Location).LocationName
      End If
    End If

    ' LocationId is overwritten only when a location is selected; otherwise the stored ID is kept.
    If cmbLocation.SelectedItem IsNot Nothing Then
      currentSetting.LocationId = (CType(cmbLocation.SelectedItem, Location)).ID.Number
    End If

    currentSetting.UseWebCam = Me.chkWebcam.Checked
    ' Each webcam flag depends on the one before it. If the webcam box is unchecked, the
    ' DirectShow, selected-camera and centred-photo flags are all saved as False, whatever their
    ' own boxes show.
    currentSetting.UseDirectShowWebCam = currentSetting.UseWebCam AndAlso Me.chkUseDirectShowWebCam.Checked
    currentSetting.UseSelectedWebCam = currentSetting.UseDirectShowWebCam AndAlso Me.chkUseSelectedWebCam.Checked
    currentSetting.CenterdPhotoWithRetake = currentSetting.UseDirectShowWebCam AndAlso Me.chkCenterPhotoKiosk.Checked
    ' The camera index is saved even when the webcam flags are off, and it is -1 when nothing is
    ' selected.
    currentSetting.SelectedWebCamIndex = cmbSelectedWebCam.SelectedIndex
    currentSetting.UseTouchKeybooard = Me.chkUseTouchKeyboard.Checked
    currentSetting.UseInbuiltKeybooard = Me.chkUseInbuiltKeyboard.Checked
    currentSetting.IsHideMousePointer = Me.chkHideMousePointer.Checked
    currentSetting.UseEraseClearBtn = chkUseEraseClearBtn.Checked
    currentSetting.DefaultNumericKeyboardAtKiosk = Me.chkDefaultNumericKeyboard.Checked
    currentSetting.ShowClearformBtnAtKiosk = Me.chkShowClearformBtnAtKiosk.Checked
    ' The colour buttons act as swatches: each button's back colour is saved as an ARGB integer.
    currentSetting.UseEraseClearBtnColor = Me.btnEraseColor.BackColor.ToArgb
    currentSetting.WebCamBackColor = Me.btnWebCamBackColor.BackColor.ToArgb
    currentSetting.PinCodePageBackColor = Me.btnPicodePageBackColor.BackColor.ToArgb
    currentSetting.CovisPassPageBackColor = Me.btnCovidPageBackColor.BackColor.ToArgb
    currentSetting.QrCodeGuidPageBackColor = Me.btnQrCodeGuidBackColor.BackColor.ToArgb
    currentSetting.VisitQueuePageBackColor = Me.btnVisitQueuePageBackColor.BackColor.ToArgb
    currentSetting.WebSiteKioskPageBackColor = Me.btnbackgroundkiosk.BackColor.ToArgb
    currentSetting.KeyBackColor = Me.btnKeyBackColor.BackColor.ToArgb
    currentSetting.KeyTextColor = Me.btnKeyTextColor.BackColor.ToArgb
    currentSetting.KeyBorderColor = Me.btnKeyBorderColor.BackColor.ToArgb
    ' The keyboard size list holds ControlSize values, so the selected item is cast straight back
    ' to that enum.
    currentSetting.KeyboardSize = DirectCast(Me.cmbKeyboardSize.SelectedItem, SolveZoLocalSettings.ControlSize)
    ' This conversion relies on the whole-number check in ValidateSettings.
    currentSetting.KeyboardBottomLocationY = CInt(Me.txtKeyboardBottomLocationY.Text)
    currentSetting.StaticKeyboardLanguageAtKiosk = Me.chkStaticKeyboardLanguageAtKiosk.Checked
    ' With no static keyboard language selected, an empty ID is stored.
    If cmbStaticKeyboardLanguageAtKiosk.SelectedItem IsNot Nothing Then
      currentSetting.StaticKeyboardLanguageID = CType(cmbStaticKeyboardLanguageAtKiosk.SelectedItem, VisitorLanguage).ID
    Else
      currentSetting.StaticKeyboardLanguageID = String.Empty
    End If

    currentSetting.LanguageUseWindows = radLangUseWindows.Checked
    currentSetting.HideVisitorNameAtSignInOutFromScannerMessageAtKiosk = Me.chkHideVisitorNameAtSignInOutFromScannerMessage.Checked
    currentSetting.UseAutoFillNameCompany = Me.chkAutoFillKioskNameCompany.Checked
    currentSetting.UseAutoFill = Me.chkAutoFillHost.Checked

    'Auto Suggest Host List
    currentSetting.UseAutoSuggestHostListAtKiosk = Me.chkAutoSuggestHostListAtKiosk.Checked
    currentSetting.UseAutoSuggestHostListMaxValueAtKiosk = Me.chkUseHostListLimit.Checked
    ' NumericUpDown values are Decimal; CInt turns them into Integer settings, here and in the
    ' later numeric fields.
    currentSetting.AutoSuggestHostListMaxValueAtKiosk = CInt(Me.numHostListLimitValue.Value)

    currentSetting.UseHostPictureSearchAtKiosk = Me.chkUseHostPictureSearchAtKiosk.Checked

    currentSetting.HideMultiLogin = Me.chkHideMultiLogin.Checked
    currentSetting.HideCompanyField = Me.chkHideCompanyField.Checked
    currentSetting.HideHostField = Me.chkHideHostField.Checked
    currentSetting.HideSendNotification = Me.chkHideSendNotification.Checked
    currentSetting.ActivateFingerPrintScannerAtKiosk = Me.chkActivateFingerPrintScannerAtKiosk.Checked
    currentSetting.SecondsToShowFingerPrintScanner = CInt(Me.numSecondsToShowFingerPrintScanner.Value)
    currentSetting.IsFingerPrintScanMandatory = Me.chkFingerPrintScanMandatory.Checked
    currentSetting.ActivateIDScanFunctionAtKiosk = Me.chkActivateIDScanFunctionAtKiosk.Checked
    currentSetting.IDNumberScanOnlyAllowAlreadyPrebookedVisitors = Me.chkOnlyAllowAlreadyPrebookedVisitors.Checked

    currentSetting.MinimumIDNumberLength = CInt(Me.numMinimumIDNumberLength.Value)

    currentSetting.ActiveOtherScanIdType = Me.chkOtherScanIdType.Checked
    currentSetting.NumberSignForSearch = CInt(Me.numNumberSign.Value)

    ' Maps the shown text back to the stored code, matching the order used by
    ' FillOtherScanIdTypeValue. For example, picking the cell phone text stores 3. If the text
    ' matches no entry, such as an empty text, the previous value is kept.
    Select Case cmbOtherScanIdTypeValue.Text
      Case ManagerApplication.Singleton.Resources.Strings.LocalSettingsUI_OtherScanIdVisitorIdNumber
        currentSetting.ActiveOtherScanIdTypeValueInt = 1
        Exit Select
      Case ManagerApplication.Singleton.Resources.Strings.LocalSettingsUI_OtherScanIdVisitorTelePhone
        currentSetting.ActiveOtherScanIdTypeValueInt = 2
        Exit Select
      Case ManagerApplication.Singleton.Resources.Strings.LocalSettingsUI_OtherScanIdVisitorCellPhone
        currentSetting.ActiveOtherScanIdTypeValueInt = 3
        Exit Select
      Case ManagerApplication.Singleton.Resources.Strings.LocalSettingsUI_OtherScanIdVisitorId
        currentSetting.ActiveOtherScanIdTypeValueInt = 4
        Exit Select
      Case ManagerApplication.Singleton.Resources.Strings.LocalSettingsUI_OtherScanIdVisitorPIN
        currentSetting.ActiveOtherScanIdTypeValueInt = 5
        Exit Select
    End Select

    ' Each option in these radio groups is tested separately. If none in a group is checked, the
    ' stored value for that group is left as it was.
    If Me.radDefaultSize.Checked = True Then
      currentSetting.ControlSizeAtKiosk = SolveZoLocalSettings.ControlSize.DefaultSize
    End If

    If Me.radLowMediumSize.Checked = True Then
      currentSetting.ControlSizeAtKiosk = SolveZoLocalSettings.ControlSize.MediumSmaller
    End If

    If Me.radMediumSize.Checked = True Then
      currentSetting.ControlSizeAtKiosk = SolveZoLocalSettings.ControlSize.MediumLarger
    End If

    If Me.radLargerSize.Checked = True Then
      currentSetting.ControlSizeAtKiosk = SolveZoLocalSettings.ControlSize.Larger
    End If


    ' The login mode uses the same pattern: the checked radio chooses the ShouldLogin value.
    If Me.radUsingSignInBtn.Checked = True Then
      currentSetting.ShouldLog = SolveZoLocalSettings.ShouldLogin.SignInbyButton
    End If

    If Me.radAutoLogin.Checked = True Then
      currentSetting.ShouldLog = SolveZoLocalSettings.ShouldLogin.AutomaticLoginWithinTenSeconds
    End If

    If Me.radAutoLoginAfter.Checked = True Then
      currentSetting.ShouldLog = SolveZoLocalSettings.ShouldLogin.AutomaticLoginAfter
    End If

    ' The emergency list dialog option is chosen the same way from its three radios.
    If Me.radEmergencyListDialog.Checked = True Then
      currentSetting.EmergencyListDialog = SolveZoLocalSettings.EmergencyListDialogOptions.ShowSetsList
    End If

    If Me.radEmergencyListDialogPrintMail.Checked = True Then
      currentSetting.EmergencyListDialog = SolveZoLocalSettings.EmergencyListDialogOptions.AllPrinterAndMail
    End If

    If Me.radEmergencyListDialogOnlyPrintMail.Checked = True Then
      currentSetting.EmergencyListDialog = SolveZoLocalSettings.EmergencyListDialogOptions.SelectedPrinterAndMail
    End If

    currentSetting.UseShortCutKeys = Me.chkUseShortCutKeys.Checked

    Dim lang As Alnovik.ApplicationFramework.AppResources.AvailableLanguage
    ' Saves the short name of the chosen language, or an empty string when none is selected.
    If Me.cmbLanguage.SelectedItem IsNot Nothing Then
      lang = CType(Me.cmbLanguage.SelectedItem, Alnovik.ApplicationFramework.AppResources.AvailableLanguage)
      currentSetting.LanguageSpecificShortName = lang.ShortName
    Else
      currentSetting.LanguageSpecificShortName = String.Empty
    End If

    currentSetting.ScannerStartupWithWindows = Me.chkSetAutoStart.Checked
    ' An empty COM port box is saved as 0; otherwise text such as "3" is converted to 3.
    If Me.cmbScannerCOMPort.Text = String.Empty Then
      currentSetting.ScannerCOMPort = 0
    Else
      currentSetting.ScannerCOMPort = CType(Me.cmbScannerCOMPort.Text, Integer)
    End If
    ''Added DoorOpener menu
    currentSetting.DoorOpener.SourcePath = Me.txtDoorPath.Text
    currentSetting.DoorOpener.IsEnable = Me.radDoorOpenedEnable.Checked
    ' The door combos hold DoorChoice and DoorChoiceWEB objects, and only their ID is stored.
    currentSetting.DoorOpener.DoorChoices = (CType(Me.cmbDoorChoice.SelectedItem, DoorChoice)).ID
    currentSetting.DoorOpnerWEB.IP = Me.txtIP.Text
    currentSetting.DoorOpnerWEB.IsEnable = Me.radRunIpbasedIO.Checked
    currentSetting.DoorOpnerWEB.DoorChoicesWEB = (CType(Me.cmbTriggerBy.SelectedItem, DoorChoiceWEB)).ID
    currentSetting.IsKioskVL122Hardware = rbKioskVL122.Checked

    currentSetting.IsStandardPrintMsg = rbStandardPrintMsg.Checked

    currentSetting.SecondsToShowKioskVL122PrintDialogAtKiosk = CInt(Me.numSecondsToShowKioskVL122PrintDialogAtKiosk.Value)

    currentSetting.SecondsShouldLogin = CInt(Me.numSecondsAutoLoginAfter.Value)

    ' Stored as the inverse of the box: ticking "show print message" saves False in the
    ' do-not-show flag.
    currentSetting.IsDoNotShowPrintOutSignAtKiosk = Not chkShowPrintMsgWhenSignInKiosk.Checked

    currentSetting.UseAutoFillNameCompanyAtManager = Me.chkAutoFillVisitorAndCompanyAtManager.Checked
    currentSetting.UseAutoFillHostAtManager = Me.chkAutoFillHostAtManager.Checked

    currentSetting.UseWebCamAtManager = Me.chkWebcamAtManager.Checked
    ' The Manager webcam flags follow the same chain as the kiosk ones: DirectShow requires the
    ' webcam, and selected camera requires DirectShow.
    currentSetting.UseDirectShowWebCamAtManager = currentSetting.UseWebCamAtManager AndAlso Me.chkUseDirectShowWebCamAtManager.Checked
    currentSetting.UseSelectedWebCamAtManager = currentSetting.UseDirectShowWebCamAtManager AndAlso Me.chkUseSelectedWebCamAtManager.Checked
    currentSetting.SelectedWebCamIndexForManager = cmbSelectedWebCamForManager.SelectedIndex
    currentSetting.HideMultiLoginAtManager = Me.chkHideMultiLoginAtManager.Checked
    currentSetting.HideCompanyFieldAtManager = Me.chkHideCompanyFieldAtManager.Checked
    currentSetting.ActivateSkypeCall = Me.chkActivateSkypeCall.Checked
    currentSetting.UseDefaultSkypeID = Me.radUseDefaultSkypeID.Checked
    currentSetting.DefaultSkypeID = Me.txtDefaultSkypeID.Text
    currentSetting.UseMultipleSkypeCallReceiver = Me.radUseMultipleSkypeCallReceiver.Checked
    currentSetting.UseHideSkypeCallControl = Me.chkUseHideSkypeCallControl.Checked
    currentSetting.EmergencyListDialogCountDown = CInt(Me.numEmergencyCountDown.Value)

    ' Turning on the COVID pass check or the QR code guide icon also ticks the start screen box on
    ' screen. It is read just after this, so the start screen is saved as active whenever either
    ' one is on.
    If Me.chkActivateCovidPass.Checked = True Then
      Me.chkActivateStartScreenAtKiosk.Checked = True
    End If

    If Me.chkQrCodeGuidIconAtKiosk.Checked = True Then
      Me.chkActivateStartScreenAtKiosk.Checked = True
    End If

    currentSetting.ActivateStartScreenAtKiosk = Me.chkActivateStartScreenAtKiosk.Checked
    currentSetting.ActivateStaffModule = Me.chkActivateStaffModule.Checked
    currentSetting.StaffSignInFromEmployeeNumber = Me.radStaffSignInFromEmployeeNumber.Checked
    currentSetting.StaffSignInFromSelectEmployee = Me.radStaffSignInFromSelectEmployee.Checked
    currentSetting.ShowSearchBoxAtKioskStaffModule = Me.chkShowSearchBoxAtKioskStaffModule.Checked
    currentSetting.ActivateStaffDetailsAtKiosk = Me.chkActivateStaffDetailsAtKiosk.Checked
    currentSetting.DoNotShowStaffIconAtKiosk = Me.chkDoNotShowStaffIconAtKiosk.Checked
    ' The staff RFID port follows the scanner port rule: an empty box gives 0.
    currentSetting.StaffRFIDCOMPort = If(Me.cmbStaffRFIDCOMPort.Text = String.Empty, 0, CInt(Me.cmbStaffRFIDCOMPort.Text))
    currentSetting.ActivateVisitorLoginFunctionAtKiosk = chkActivateVisitorLoginFunctionAtKiosk.Checked
    ' Manual sign-out is saved as True only when the visitor login function is also ticked.
    currentSetting.ActivateManuallySignOutAtKiosk = chkActivateVisitorLoginFunctionAtKiosk.Checked AndAlso chkActivateManuallySignOutAtKiosk.Checked
    currentSetting.ActivateCovidPassCheckAtKiosk = Me.chkActivateCovidPass.Checked

    currentSetting.ActivateQrCodeGuidIconatKiosk = Me.chkQrCodeGuidIconAtKiosk.Checked
    currentSetting.ActivateEmergencyListFunctionAtKiosk = chkActivateEmergencyListKiosk.Checked
    ' Fix Can not active emergency here 
    ' VLD&-846
    If chkActivateEmergencyListKiosk.Checked = False Then
      ' When the kiosk emergency list is off, its print shortcut key is cleared.
      currentSetting.EmergencyListSettings.EmergencyListPrintShortcutKey = Nothing
    End If

    currentSetting.ActivateChangeLocationAtKiosk = chkActivateChangeLocationAtKiosk.Checked
    ' The logged-in location and the change-location setting are replaced only when their combos
    ' have a selection; otherwise the stored values remain.
    If cmbLoggedInLocation.SelectedItem IsNot Nothing Then
      currentSetting.LoggedInLocation = CType(cmbLoggedInLocation.SelectedItem, ChangeLocationSetting)
    End If

    If cmbChangeLocation.SelectedItem IsNot Nothing Then
      currentSetting.ChangeLocationAtKioskSetting = CType(cmbChangeLocation.SelectedItem, ChangeLocationSetting)
    End If
    currentSetting.EmergencyMapAtKioskSetting.ShowEmergencyMapAtKiosk = chkShowEmergencyMapAtKiosk.Checked

    currentSetting.IsPrintBadgeIfPrebookVisitorActivateByScanCodeOn = Me.chkIsPrintBadgeIfPrebookVisitorActivateByScanCodeOn.Checked
    currentSetting.DoNotPrintBadgeIfPrebookVisitorActivateByScanCodeOn = Me.chkDoNotPrintBadgeIfPrebookVisitorActivateByScanCodeOn.Checked
    currentSetting.IsShouldLogin = Me.chkShouldLogin.Checked
    currentSetting.ActivateControlForPrebookLogin = Me.ChkActivateControlForPrebookLogin.Checked
    currentSetting.AllowPrebookVisitorHrs = CInt(Me.numSelectHours.Value)
    currentSetting.AllowPrebookVisitorMin = CInt(Me.numSelectMin.Value)
    With ManagerApplication.Singleton.Resources
      ' The default badge is filled only when the badge print option is selected and no default
      ' badge ID is stored yet, so an existing ID is never replaced here.
      If Me.cmbPrintingItemsOption.SelectedItem.ToString() = .Strings.LocalSettingsUI_pringItemOptionsPrintBadage Then
        If _localSettings.DefaultBadgeID = String.Empty Then
          Dim tmpbadge As Badge = Me.GetCurrentBadge
          If tmpbadge IsNot Nothing Then
            _localSettings.DefaultBadgeID = tmpbadge.ID
          End If
        End If
      End If
    End With
    currentSetting.UsePcSoundforCheckInOut = Me.chkUsePcSoundforCheckInOut.Checked
    ' The sound type list holds SoundType values, which are cast back directly.
    currentSetting.LocalSoundType = DirectCast(Me.cmbSoundType.SelectedItem, SolveZoLocalSettings.SoundType)
    With ManagerApplication.Singleton.Resources
      ' Unlike the default badge, the simple queue badge ID, and the courier badge ID below, are
      ' overwritten whenever a current badge is returned.
      Dim tmpbadge As Badge = Me.GetCurrentSimpleQueueBadge
      If tmpbadge IsNot Nothing Then
        _localSettings.DefaultBadgeIDSimpleQueue = tmpbadge.ID
      End If
    End With

    With ManagerApplication.Singleton.Resources
      Dim tmpbadge As Badge = Me.GetCurrentCourierBadge
      If tmpbadge IsNot Nothing Then
        _localSettings.DefaultBadgeIDCourier = tmpbadge.ID
      End If
    End With

    currentSetting.ActivateQueueModule = chkActivateQueueModule.Checked
    currentSetting.ActivateSimpleQueueModule = chkActivateSimpleQueueModule.Checked
    currentSetting.RestartSimpleQueueCounter = optRestartConterPerDay.Checked
    currentSetting.RestartSimpleQueueCounterAtTime = Me.dtpRestartCounterAtTime.Value
    currentSetting.RestartSimpleQueueCountloop = optRestartCountLoopEnd.Checked
    currentSetting.RestartSimpleQueueCountEnd = CInt(Me.nuRestartCountEndLoop.Value)
    currentSetting.RestartSimpleQueueCounterLoopendAtTime = Me.dtpRestartcounterLoopEndTime.Value
    currentSetting.ActivateVisitQueueModule = chkActivateVisitQueueModule.Checked
    currentSetting.ActivateWebSiteKiosk = chkActivateWebSiteKiosk.Checked
    currentSetting.WebSiteKioskAddress = txtActivateWebSiteKiosk.Text
    currentSetting.VisitQueueAddress = Me.txtVisitQueueAddress.Text
    currentSetting.AllowPrebookVisitorHrsAfterVisittime = CInt(Me.numSelectHrAfterVisit.Value)
    currentSetting.AllowPrebookVisitorMinAfterVisittime = CInt(Me.numSelectMinAfterVisit.Value)
    ' Saved as True only when the box is both enabled and checked; a ticked but disabled box saves
    ' False.
    currentSetting.ActivateGetPinCodeSecurityModule = Me.chkActivateGetPinCodeModule.Enabled AndAlso Me.chkActivateGetPinCodeModule.Checked
    currentSetting.ActivateCourierSecurityModule = Me.chkActivateCourierModule.Checked
    currentSetting.ActivateCourierPinCodeSecurityModule = Me.chkActivateGetPinCodeCourierModule.Checked

    ' set logged in location for each location
    If _ChnageLocationName = True Then

      ' For each location, joins the names of all logged-in sub-locations with a matching
      ' LocationId, separated by commas. For example, "Lobby" and "Dock" for location 7 give
      ' "Lobby,Dock", and no match gives an empty name. Every location in the list is then saved,
      ' changed or not.
      Dim locName As String = ""
      For Each loc As Location In Me._locationList
        locName = ""
        For Each objLocs As ChangeLocationSetting In Me._globalSettings.LoggedInLocationList
          If loc.ID.Number = objLocs.LocationId Then
            If locName = "" Then
              locName = objLocs.SubLocationName
            Else
              locName = locName + "," + objLocs.SubLocationName
            End If
          End If
        Next
        loc.SublocationName = locName
        Dim serviceSession As Alnovik.BusinessServices.ServiceSession
        Dim svsLocation As SolveZo.BusinessServices.BsLocationSave

        ' Each location is saved through its own new service session.
        serviceSession = New Alnovik.BusinessServices.ServiceSession
        svsLocation = New SolveZo.BusinessServices.BsLocationSave(loc)
        serviceSession.ExecuteService(svsLocation)

      Next
    End If

    ' LanguageUseWindows was already saved from the radio earlier, so this line only changes the
    ' on-screen radio.
    radLangUseSpecific.Checked = cmbLanguage.Enabled
    currentSetting.Hidevisitoratwebscreen = chkHideVisitor.Checked
    ' Runs after all fields above have been set on the settings object.
    UpdateBadgeSettings()
    ' Clears only the local variable; the _localSettings field still holds its object.
    currentSetting = Nothing
  End Sub
#End Region
#Region "Initial All Settings Component and Data"

  ''' <summary>
  ''' InitDialog runs first, so the printer and language lists are already filled when SynchControls
  ''' runs.
  ''' </summary>
  Private Sub LocalSettingsUI_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    InitDialog()
    SynchControls()
  End Sub
  ''' <summary>
  ''' The language combo holds AvailableLanguage objects, which UpdateSettings casts back to read
  ''' ShortName. The badge combo is left empty here.
  ''' </summary>
  Private Sub InitDialog()
    FillPrinter()
    Me.cmbLanguage.Items.Clear()
    Dim lang As Alnovik.ApplicationFramework.AppResources.AvailableLanguage
    For Each lang In ManagerApplication.Singleton.Resources.GetAvailableLanguageList
      Me.cmbLanguage.Items.Add(lang)
    Next
    Me.CmbBadge.Items.Clear()

  End Sub
  ''' <summary>
  ''' Lists the names of installed printers. Any exception while listing ends the loop silently,
  ''' which can leave the combo empty or only partly filled.
  ''' </summary>
  Private Sub FillPrinter()
    Try

      Me.cmbSelectedPrinter.Items.Clear()
      For Each sPrinter As String In PrinterSettings.InstalledPrinters
        Me.cmbSelectedPrinter.Items.Add(sPrinter)
      Next

    Catch ex As Exception

    End Try
  End Sub


  ''' <summary>
  ''' Builds print-out options with indexes 0 to 3. The combo lists the general print-out, badge and
  ''' emergency list entries in that order, and UpdateSettings finds the badge entry by its text.
  ''' </summary>
  Private Sub LoadPrinterOptions()

    Dim appMgr As ManagerApplication = ManagerApplication.Singleton
    Dim PrintOutItems As New PrintOutOption
    Dim PrintBadge As New PrintOutOption
    Dim EmergencyList As New PrintOutOption
    Dim PrintQueue As New PrintOutOption

    PrintOutItems.OptionName = appMgr.Resources.Strings.LocalSettingsUI_pringItemOptions
    PrintOutItems.OptinIndex = 0
    PrintBadge.OptionName = appMgr.Resources.Strings.LocalSettingsUI_pringItemOptionsPrintBadage
    PrintBadge.OptinIndex = 1
    EmergencyList.OptionName = appMgr.Resources.Strings.LocalSettingsUI_pringItemOptionsEmergencyListReport
    EmergencyList.OptinIndex = 2

    PrintQueue.OptionName = appMgr.Resources.Strings.LocalSettingsUI_pringVisitQueueSystem
    PrintQueue.OptinIndex = 3

    cmbPrintingItemsOption.Items.Clear()
    cmbPrintingItemsOption.Items.Add(PrintOutItems)
    cmbPrintingItemsOption.Items.Add(PrintBadge)
    cmbPrintingItemsOption.Items.Add(EmergencyList)
    appMgr = Nothing
  End Sub
#End Region

End Class
