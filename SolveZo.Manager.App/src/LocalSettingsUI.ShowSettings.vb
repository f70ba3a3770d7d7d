Imports SolveZo.BusinessObjects

Partial Public Class LocalSettingsUI

    ''' <summary>
    ''' Shows the local settings in the controls; UpdateSettings takes them back.
    ''' </summary>
    Protected Overrides Sub ShowSettings()
        _initialValue = True
        Dim currentSetting As SolveZoLocalSettings = _localSettings
        FillLists()
        Me.chkWebcam.Checked = currentSetting.UseWebCam
        Me.chkUseDirectShowWebCam.Checked = currentSetting.UseDirectShowWebCam
        Me.chkUseSelectedWebCam.Checked = currentSetting.UseSelectedWebCam
        Me.chkCenterPhotoKiosk.Checked = currentSetting.CenterdPhotoWithRetake
        Me.chkUseTouchKeyboard.Checked = currentSetting.UseTouchKeybooard
        Me.chkUseInbuiltKeyboard.Checked = currentSetting.UseInbuiltKeybooard
        Me.chkHideMousePointer.Checked = currentSetting.IsHideMousePointer
        Me.chkUseEraseClearBtn.Checked = currentSetting.UseEraseClearBtn
        Me.chkDefaultNumericKeyboard.Checked = currentSetting.DefaultNumericKeyboardAtKiosk
        Me.chkShowClearformBtnAtKiosk.Checked = currentSetting.ShowClearformBtnAtKiosk
        Me.btnEraseColor.BackColor = Color.FromArgb(currentSetting.UseEraseClearBtnColor)
        Me.btnWebCamBackColor.BackColor = Color.FromArgb(currentSetting.WebCamBackColor)
        Me.btnPicodePageBackColor.BackColor = Color.FromArgb(currentSetting.PinCodePageBackColor)
        Me.btnCovidPageBackColor.BackColor = Color.FromArgb(currentSetting.CovisPassPageBackColor)
        Me.btnQrCodeGuidBackColor.BackColor = Color.FromArgb(currentSetting.QrCodeGuidPageBackColor)
        Me.btnVisitQueuePageBackColor.BackColor = Color.FromArgb(currentSetting.VisitQueuePageBackColor)
        Me.btnbackgroundkiosk.BackColor = Color.FromArgb(currentSetting.WebSiteKioskPageBackColor)
        Me.btnKeyBackColor.BackColor = Color.FromArgb(currentSetting.KeyBackColor)
        Me.btnKeyTextColor.BackColor = Color.FromArgb(currentSetting.KeyTextColor)
        Me.btnKeyBorderColor.BackColor = Color.FromArgb(currentSetting.KeyBorderColor)
        Me.txtKeyboardBottomLocationY.Text = currentSetting.KeyboardBottomLocationY.ToString
        Me.chkStaticKeyboardLanguageAtKiosk.Checked = currentSetting.StaticKeyboardLanguageAtKiosk
        Me.radLangUseWindows.Checked = currentSetting.LanguageUseWindows
        Me.chkHideVisitorNameAtSignInOutFromScannerMessage.Checked = currentSetting.HideVisitorNameAtSignInOutFromScannerMessageAtKiosk
        Me.chkAutoFillKioskNameCompany.Checked = currentSetting.UseAutoFillNameCompany
        Me.chkAutoFillHost.Checked = currentSetting.UseAutoFill
        Me.chkAutoSuggestHostListAtKiosk.Checked = currentSetting.UseAutoSuggestHostListAtKiosk
        Me.chkUseHostListLimit.Checked = currentSetting.UseAutoSuggestHostListMaxValueAtKiosk
        SetNumber(Me.numHostListLimitValue, currentSetting.AutoSuggestHostListMaxValueAtKiosk)
        Me.chkUseHostPictureSearchAtKiosk.Checked = currentSetting.UseHostPictureSearchAtKiosk
        Me.chkHideMultiLogin.Checked = currentSetting.HideMultiLogin
        Me.chkHideCompanyField.Checked = currentSetting.HideCompanyField
        Me.chkHideHostField.Checked = currentSetting.HideHostField
        Me.chkHideSendNotification.Checked = currentSetting.HideSendNotification
        Me.chkActivateFingerPrintScannerAtKiosk.Checked = currentSetting.ActivateFingerPrintScannerAtKiosk
        SetNumber(Me.numSecondsToShowFingerPrintScanner, currentSetting.SecondsToShowFingerPrintScanner)
        Me.chkFingerPrintScanMandatory.Checked = currentSetting.IsFingerPrintScanMandatory
        Me.chkActivateIDScanFunctionAtKiosk.Checked = currentSetting.ActivateIDScanFunctionAtKiosk
        Me.chkOnlyAllowAlreadyPrebookedVisitors.Checked = currentSetting.IDNumberScanOnlyAllowAlreadyPrebookedVisitors
        SetNumber(Me.numMinimumIDNumberLength, currentSetting.MinimumIDNumberLength)
        Me.chkOtherScanIdType.Checked = currentSetting.ActiveOtherScanIdType
        SetNumber(Me.numNumberSign, currentSetting.NumberSignForSearch)
        Me.radDefaultSize.Checked = (currentSetting.ControlSizeAtKiosk = SolveZoLocalSettings.ControlSize.DefaultSize)
        Me.radLowMediumSize.Checked = (currentSetting.ControlSizeAtKiosk = SolveZoLocalSettings.ControlSize.MediumSmaller)
        Me.radMediumSize.Checked = (currentSetting.ControlSizeAtKiosk = SolveZoLocalSettings.ControlSize.MediumLarger)
        Me.radLargerSize.Checked = (currentSetting.ControlSizeAtKiosk = SolveZoLocalSettings.ControlSize.Larger)
        Me.radUsingSignInBtn.Checked = (currentSetting.ShouldLog = SolveZoLocalSettings.ShouldLogin.SignInbyButton)
        Me.radAutoLogin.Checked = (currentSetting.ShouldLog = SolveZoLocalSettings.ShouldLogin.AutomaticLoginWithinTenSeconds)
        Me.radAutoLoginAfter.Checked = (currentSetting.ShouldLog = SolveZoLocalSettings.ShouldLogin.AutomaticLoginAfter)
        Me.radEmergencyListDialog.Checked = (currentSetting.EmergencyListDialog = SolveZoLocalSettings.EmergencyListDialogOptions.ShowSetsList)
        Me.radEmergencyListDialogPrintMail.Checked = (currentSetting.EmergencyListDialog = SolveZoLocalSettings.EmergencyListDialogOptions.AllPrinterAndMail)
        Me.radEmergencyListDialogOnlyPrintMail.Checked = (currentSetting.EmergencyListDialog = SolveZoLocalSettings.EmergencyListDialogOptions.SelectedPrinterAndMail)
        Me.chkUseShortCutKeys.Checked = currentSetting.UseShortCutKeys
        Me.chkSetAutoStart.Checked = currentSetting.ScannerStartupWithWindows
        Me.txtDoorPath.Text = currentSetting.DoorOpener.SourcePath
        Me.radDoorOpenedEnable.Checked = currentSetting.DoorOpener.IsEnable
        Me.txtIP.Text = currentSetting.DoorOpnerWEB.IP
        Me.radRunIpbasedIO.Checked = currentSetting.DoorOpnerWEB.IsEnable
        Me.rbKioskVL122.Checked = currentSetting.IsKioskVL122Hardware
        Me.rbStandardPrintMsg.Checked = currentSetting.IsStandardPrintMsg
        SetNumber(Me.numSecondsToShowKioskVL122PrintDialogAtKiosk, currentSetting.SecondsToShowKioskVL122PrintDialogAtKiosk)
        SetNumber(Me.numSecondsAutoLoginAfter, currentSetting.SecondsShouldLogin)
        Me.chkAutoFillVisitorAndCompanyAtManager.Checked = currentSetting.UseAutoFillNameCompanyAtManager
        Me.chkAutoFillHostAtManager.Checked = currentSetting.UseAutoFillHostAtManager
        Me.chkWebcamAtManager.Checked = currentSetting.UseWebCamAtManager
        Me.chkUseDirectShowWebCamAtManager.Checked = currentSetting.UseDirectShowWebCamAtManager
        Me.chkUseSelectedWebCamAtManager.Checked = currentSetting.UseSelectedWebCamAtManager
        Me.chkHideMultiLoginAtManager.Checked = currentSetting.HideMultiLoginAtManager
        Me.chkHideCompanyFieldAtManager.Checked = currentSetting.HideCompanyFieldAtManager
        Me.chkActivateSkypeCall.Checked = currentSetting.ActivateSkypeCall
        Me.radUseDefaultSkypeID.Checked = currentSetting.UseDefaultSkypeID
        Me.txtDefaultSkypeID.Text = currentSetting.DefaultSkypeID
        Me.radUseMultipleSkypeCallReceiver.Checked = currentSetting.UseMultipleSkypeCallReceiver
        Me.chkUseHideSkypeCallControl.Checked = currentSetting.UseHideSkypeCallControl
        SetNumber(Me.numEmergencyCountDown, currentSetting.EmergencyListDialogCountDown)
        Me.chkActivateStartScreenAtKiosk.Checked = currentSetting.ActivateStartScreenAtKiosk
        Me.chkActivateStaffModule.Checked = currentSetting.ActivateStaffModule
        Me.radStaffSignInFromEmployeeNumber.Checked = currentSetting.StaffSignInFromEmployeeNumber
        Me.radStaffSignInFromSelectEmployee.Checked = currentSetting.StaffSignInFromSelectEmployee
        Me.chkShowSearchBoxAtKioskStaffModule.Checked = currentSetting.ShowSearchBoxAtKioskStaffModule
        Me.chkActivateStaffDetailsAtKiosk.Checked = currentSetting.ActivateStaffDetailsAtKiosk
        Me.chkDoNotShowStaffIconAtKiosk.Checked = currentSetting.DoNotShowStaffIconAtKiosk
        Me.cmbStaffRFIDCOMPort.Text = currentSetting.StaffRFIDCOMPort.ToString
        Me.chkActivateVisitorLoginFunctionAtKiosk.Checked = currentSetting.ActivateVisitorLoginFunctionAtKiosk
        Me.chkActivateCovidPass.Checked = currentSetting.ActivateCovidPassCheckAtKiosk
        Me.chkQrCodeGuidIconAtKiosk.Checked = currentSetting.ActivateQrCodeGuidIconatKiosk
        Me.chkActivateEmergencyListKiosk.Checked = currentSetting.ActivateEmergencyListFunctionAtKiosk
        Me.chkActivateChangeLocationAtKiosk.Checked = currentSetting.ActivateChangeLocationAtKiosk
        Me.chkShowEmergencyMapAtKiosk.Checked = currentSetting.EmergencyMapAtKioskSetting.ShowEmergencyMapAtKiosk
        Me.chkIsPrintBadgeIfPrebookVisitorActivateByScanCodeOn.Checked = currentSetting.IsPrintBadgeIfPrebookVisitorActivateByScanCodeOn
        Me.chkDoNotPrintBadgeIfPrebookVisitorActivateByScanCodeOn.Checked = currentSetting.DoNotPrintBadgeIfPrebookVisitorActivateByScanCodeOn
        Me.chkShouldLogin.Checked = currentSetting.IsShouldLogin
        Me.ChkActivateControlForPrebookLogin.Checked = currentSetting.ActivateControlForPrebookLogin
        SetNumber(Me.numSelectHours, currentSetting.AllowPrebookVisitorHrs)
        SetNumber(Me.numSelectMin, currentSetting.AllowPrebookVisitorMin)
        Me.chkUsePcSoundforCheckInOut.Checked = currentSetting.UsePcSoundforCheckInOut
        Me.chkActivateQueueModule.Checked = currentSetting.ActivateQueueModule
        Me.chkActivateSimpleQueueModule.Checked = currentSetting.ActivateSimpleQueueModule
        Me.optRestartConterPerDay.Checked = currentSetting.RestartSimpleQueueCounter
        SetDate(Me.dtpRestartCounterAtTime, currentSetting.RestartSimpleQueueCounterAtTime)
        Me.optRestartCountLoopEnd.Checked = currentSetting.RestartSimpleQueueCountloop
        SetNumber(Me.nuRestartCountEndLoop, currentSetting.RestartSimpleQueueCountEnd)
        SetDate(Me.dtpRestartcounterLoopEndTime, currentSetting.RestartSimpleQueueCounterLoopendAtTime)
        Me.chkActivateVisitQueueModule.Checked = currentSetting.ActivateVisitQueueModule
        Me.chkActivateWebSiteKiosk.Checked = currentSetting.ActivateWebSiteKiosk
        Me.txtActivateWebSiteKiosk.Text = currentSetting.WebSiteKioskAddress
        Me.txtVisitQueueAddress.Text = currentSetting.VisitQueueAddress
        SetNumber(Me.numSelectHrAfterVisit, currentSetting.AllowPrebookVisitorHrsAfterVisittime)
        SetNumber(Me.numSelectMinAfterVisit, currentSetting.AllowPrebookVisitorMinAfterVisittime)
        Me.chkActivateCourierModule.Checked = currentSetting.ActivateCourierSecurityModule
        Me.chkActivateGetPinCodeCourierModule.Checked = currentSetting.ActivateCourierPinCodeSecurityModule
        Me.chkHideVisitor.Checked = currentSetting.Hidevisitoratwebscreen
        Me.chkShowPrintMsgWhenSignInKiosk.Checked = Not currentSetting.IsDoNotShowPrintOutSignAtKiosk
        Me.chkActivateManuallySignOutAtKiosk.Checked = currentSetting.ActivateManuallySignOutAtKiosk
        Me.chkActivateGetPinCodeModule.Checked = currentSetting.ActivateGetPinCodeSecurityModule
        Me.radLangUseSpecific.Checked = Not currentSetting.LanguageUseWindows
        Me.cmbScannerCOMPort.Text = If(currentSetting.ScannerCOMPort = 0, String.Empty, currentSetting.ScannerCOMPort.ToString)
        Me.cmbKeyboardSize.SelectedItem = currentSetting.KeyboardSize
        Me.cmbSoundType.SelectedItem = currentSetting.LocalSoundType
        Me.cmbDoorChoice.SelectedItem = Me.cmbDoorChoice.Items.Cast(Of DoorChoice).FirstOrDefault(Function(d) d.ID = currentSetting.DoorOpener.DoorChoices)
        Me.cmbTriggerBy.SelectedItem = Me.cmbTriggerBy.Items.Cast(Of DoorChoiceWEB).FirstOrDefault(Function(d) d.ID = currentSetting.DoorOpnerWEB.DoorChoicesWEB)
        Me.cmbLocation.SelectedItem = Me.cmbLocation.Items.Cast(Of Location).FirstOrDefault(Function(l) l.ID.Number = currentSetting.LocationId)
        Me.cmbLanguage.SelectedItem = Me.cmbLanguage.Items.Cast(Of Alnovik.ApplicationFramework.AppResources.AvailableLanguage).FirstOrDefault(Function(l) l.ShortName = currentSetting.LanguageSpecificShortName)
        If Me.cmbSelectedWebCam.Items.Count > currentSetting.SelectedWebCamIndex Then Me.cmbSelectedWebCam.SelectedIndex = currentSetting.SelectedWebCamIndex
        If Me.cmbSelectedWebCamForManager.Items.Count > currentSetting.SelectedWebCamIndexForManager Then Me.cmbSelectedWebCamForManager.SelectedIndex = currentSetting.SelectedWebCamIndexForManager
        Me.cmbPrintingItemsOption.SelectedIndex = 0
        _initialValue = False
        ShowPrintingItemsOption()
    End Sub

    ''' <summary>
    ''' Fills the lists the page chooses from.
    ''' </summary>
    Private Sub FillLists()
        Dim app As ManagerApplication = ManagerApplication.Singleton
        LoadPrinterOptions()
        Me.cmbLocation.Items.Clear()
        For Each loc As Location In app.GetLocations()
            Me.cmbLocation.Items.Add(loc)
        Next
        Me.cmbLocation.DisplayMember = "LocationName"
        Me.cmbBadge.Items.Clear()
        Me.cmbPrintBadgeTemplateSimpleQueueVisitor.Items.Clear()
        Me.cmbPrintBadgeTemplateCourier.Items.Clear()
        For Each badge As Badge In _globalSettings.BadgeList
            Me.cmbBadge.Items.Add(badge)
            Me.cmbPrintBadgeTemplateSimpleQueueVisitor.Items.Add(badge)
            Me.cmbPrintBadgeTemplateCourier.Items.Add(badge)
        Next
        Me.cmbKeyboardSize.Items.Clear()
        For Each size As SolveZoLocalSettings.ControlSize In [Enum].GetValues(GetType(SolveZoLocalSettings.ControlSize))
            If Not Me.cmbKeyboardSize.Items.Contains(size) Then Me.cmbKeyboardSize.Items.Add(size)
        Next
        Me.cmbSoundType.Items.Clear()
        For Each sound As SolveZoLocalSettings.SoundType In [Enum].GetValues(GetType(SolveZoLocalSettings.SoundType))
            Me.cmbSoundType.Items.Add(sound)
        Next
        Me.cmbDoorChoice.Items.Clear()
        For Each choice As SolveZoDoorOpener.DoorChoice In [Enum].GetValues(GetType(SolveZoDoorOpener.DoorChoice))
            Me.cmbDoorChoice.Items.Add(New DoorChoice With {.ID = choice, .Name = choice.ToString})
        Next
        Me.cmbTriggerBy.Items.Clear()
        For Each choice As SolveZoDoorOpenerWEB.DoorChoiceWEB In [Enum].GetValues(GetType(SolveZoDoorOpenerWEB.DoorChoiceWEB))
            Me.cmbTriggerBy.Items.Add(New DoorChoiceWEB With {.ID = choice, .Name = choice.ToString})
        Next
        Dim cameras As New Camera_NET.CameraChoice
        cameras.UpdateDeviceList()
        Me.cmbSelectedWebCam.Items.Clear()
        Me.cmbSelectedWebCamForManager.Items.Clear()
        For Each device As Camera_NET.CameraDevice In cameras.Devices
            Me.cmbSelectedWebCam.Items.Add(device.Name)
            Me.cmbSelectedWebCamForManager.Items.Add(device.Name)
        Next
    End Sub

    Private Shared Sub SetNumber(ByVal box As NumericUpDown, ByVal value As Decimal)
        box.Value = Math.Max(box.Minimum, Math.Min(box.Maximum, value))
    End Sub

    Private Shared Sub SetDate(ByVal picker As DateTimePicker, ByVal value As Date)
        If value >= picker.MinDate AndAlso value <= picker.MaxDate Then picker.Value = value
    End Sub

End Class
