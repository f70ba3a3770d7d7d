' Builds the local settings page's localized captions and layout, and loads and saves the settings
' that page edits. LocalizePage first copies captions and tooltip texts from the
' ManagerStringTable onto the controls, then places many controls by chaining each one's Left to
' the Right edge of the control before it. Because of that chaining, the layout steps depend on
' the texts already being set and on the order of the lines. LoadSettings refreshes the global and
' local settings through the application singleton and stores them in _globalSettings and
' _localSettings. SaveSettings later persists those same two fields through their save services
' and hands them back to the singleton.
Imports Alnovik.ApplicationFramework
Imports Alnovik.Common
Imports SolveZo.Common
Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices
Imports SolveZo.Manager.App.DataService
Imports System.Windows.Forms


Partial Public Class LocalSettingsUI

  Inherits SettingsPageBase


  ''' <summary>
  ''' Sets every caption before moving any control, because the position code below reads Right
  ''' (Left plus Width); where a control's width follows its text, only the localized width gives
  ''' the right gaps. A key can serve several controls, and a control can be written more than once;
  ''' the last write wins.
  ''' </summary>
  Protected Overrides Sub LocalizePage(strings As ManagerStringTable)
    ' Inside the With block a leading dot reads a member of strings, so ".X" and "strings.X" below
    ' are the same call.
    With strings

      Me.hdrTop.InfoHeaderText = .LocalSettingsUI_hdrTopInfoHeaderText
      Me.hdrTop.InfoText = .LocalSettingsUI_hdrTopInfoText

      Me.btnTestConnection.Text = .EditWiFiConnection_cmdTestConnection

      Me.btnSave.Text = .VisitorScreenSettingsUI_btnSave
      ' ApplyMacros with one argument expands placeholders inside the caption text before it is
      ' shown.
      Me.btnSaveNClose.Text = strings.ApplyMacros(.EditADSettingUI_btnSaveNCloase)
      Me.btnCancel.Text = strings.ButtonCancel


      Me.radDefaultPrint.Text = .LocalSettingsUI_radStandardPrintDefault
      Me.radSelectedPrint.Text = .LocalSettingsUI_radStandardPrintSelect
      Me.radPrintAtRegistration.Text = .LocalSettingsUI_radPrintAtRegistration

      Me.chkWebcam.Text = .LocalSettingsUI_chkWebcam

      Me.chkStartup.Text = .LocalSettingsUI_chkStartup

      Me.lblLanguage.Text = .LocalSettingsUI_lblLanguage
      Me.radLangUseSpecific.Text = .LocalSettingsUI_radLangUseSpecific
      ' The second ApplyMacros argument is the regional options language from the application
      ' resources, so this option's caption can name the language Windows would supply.
      Me.radLangUseWindows.Text = strings.ApplyMacros(.LocalSettingsUI_radLangUseWindows, ManagerApplication.Singleton.Resources.GetRegionalOptionsLanguage)
      Me.lblLangInfo.Text = .LocalSettingsUI_lblLangInfo

      Me.cmdRestartScanner.Text = .LocalSettingsUI_cmdRestartScanner
      Me.lblIsScannerStartet.Text = .LocalSettingsUI_lblIsScannerStartet

      Me.lblScannerHeader.Text = .LocalSettingsUI_lblScannerHeader
      Me.cmdInstall.Text = .LocalSettingsUI_cmdInstall
      Me.chkSetAutoStart.Text = .LocalSettingsUI_chkSetAutoStart

      Me.lblLocation.Text = .LocalSettingsUI_lblLocation
      Me.lblLocationInfo.Text = .LocalSettingsUI_lblLocationInfo
      Me.lblHostFilter.Text = .LocalSettingsUI_lblHostFilter

      Me.lblKioskSettings.Text = .LocalSettingsUI_lblKioskSettings
      Me.chkUseDirectShowWebCam.Text = .LocalSettingsUI_chkUseDirectShowWebCam
      Me.chkUseSelectedWebCam.Text = .LocalSettingsUI_chkUseSelectedWebCam
      Me.chkCenterPhotoKiosk.Text = .LocalSettingsUI_chkCenterdPhotoKiosk
      Me.chkHideVisitorNameAtSignInOutFromScannerMessage.Text = .LocalSettingsUI_chkHideVisitorNameAtSignInOutFromScannerMessage
      Me.chkAutoFillKioskNameCompany.Text = .LocalSettingsUI_chkAutoFillKioskNameCompany

      Me.chkAutoFillHost.Text = .LocalSettingsUI_chkAutoFillKioskHost

      Me.chkAutoSuggestHostListAtKiosk.Text = .LocalSettingsUI_chkAutoSuggestHostListAtKiosk
      Me.chkUseHostListLimit.Text = .LocalSettingsUI_chkUseHostListLimit
      Me.chkUseHostPictureSearchAtKiosk.Text = .LocalSettingsUI_chkUseHostPictureSearchAtKiosk

      Me.chkActivateFingerPrintScannerAtKiosk.Text = .LocalSettingsUI_chkActivateFingerPrintScannerAtKiosk
      Me.lblSecondToShowFingerPrintScanner.Text = .LocalSettingsUI_lblSecondToShowFingerPrintScanner
      Me.chkFingerPrintScanMandatory.Text = .LocalSettingsUI_chkFingerPrintScanMandatory
      Me.chkHideMultiLogin.Text = .LocalSettingsUI_chkHideMultiLogin
      Me.chkHideCompanyField.Text = .LocalSettingsUI_chkHideCompanyField

      Me.lblTextMarginLeft.Text = .VisitorScreenSettingsUI_lblTextMarginLeft
      Me.lblTextMarginRight.Text = .VisitorScreenSettingsUI_lblTextMarginRight

      Me.lblOrientation.Text = .VisitorScreenSettingsUI_lblOrientation
      Me.rbHorizontal.Text = .VisitorScreenSettingsUI_rbHorizontal
      Me.rbVertical.Text = .VisitorScreenSettingsUI_rbVertical

      Me.lblOrientation.Text = .VisitorScreenSettingsUI_lblOrientation
      Me.rbHorizontal.Text = .VisitorScreenSettingsUI_rbHorizontal
      Me.rbVertical.Text = .VisitorScreenSettingsUI_rbVertical

      Me.lblBadgeHeight.Text = .BadgePrintSettingsUI_lblBadgeHeight
      Me.lblBadgeWidth.Text = .BadgePrintSettingsUI_lblBadgeWidth
      Me.lblBadge.Text = .LocalSettingsUI_lblbadge

      Me.chkRotation.Text = .LocalSettingsUI_chkRotation

      Me.lblPrintouts.Text = .LocalSettingsUI_lblPrintouts
      Me.lblPrintBadgeTemplate.Text = .LocalSettingsUI_lblPrintBadgeTemplate

      Me.radDefaultBadge.Text = .LocalSettingsUI_radDefaultBadge
      Me.lblDoorOpenerHeader.Text = .LocalSettingsUI_lblDoorOpenerHeader
      Me.lblDoorOpeneTextInfo.Text = .LocalSettingsUI_lblDoorOpeneTextInfo
      Me.radDoorOpenedEnable.Text = .LocalSettingsUI_radDoorOpened
      Me.radRunIpbasedIO.Text = .LocalSettingsUI_radRunIpbasedIO
      Me.lblDoorTriggerBy.Text = .LocalSettingsUI_lblDoorTriggerBy
      Me.btnDoorOpenedTest.Text = .LocalSettingsUI_btnDoorOpenedTest
      ' The IP-based relay button uses the same caption key as the door-opener test button, so
      ' both always show the same wording.
      Me.btnIPWork.Text = .LocalSettingsUI_btnDoorOpenedTest
      Me.lblTriggerBy.Text = .LocalSettingsUI_lblDoorTriggerBy

      'Touch Screen
      Me.chkUseTouchKeyboard.Text = .LocalSettingsUI_chkUseTouchKeyboard
      Me.chkUseInbuiltKeyboard.Text = .LocalSettingsUI_chkUseInbuiltKeyboard
      Me.chkUseEraseClearBtn.Text = .LocalSettingsUI_chkUseEraseClearBtn
      Me.chkDefaultNumericKeyboard.Text = .LocalSettingsUI_chkDefaultNumericKeyBoard
      Me.chkShowClearformBtnAtKiosk.Text = .LocalSettingsUI_chkShowClearformBtnAtKiosk
      Me.chkHideMousePointer.Text = .LocalSettingsUI_chkHideMousePointer
      ' The webcam, start, visit queue, PIN code and QR guide colour labels get their texts from a
      ' small set of shared keys; editing one of those strings changes every label that uses it.
      Me.lblWebCamBackColor.Text = .LocalSettingsUI_lblAllPopupBackgroundColor
      Me.lblBackgroundColor.Text = .LocalSettingsUI_lblBackgroundColor
      Me.lblVisitQueueBackColor.Text = .LocalSettingsUI_lblBackgroundColor
      Me.lblPinCodeBackColor.Text = .LocalSettingsUI_lblBackgroundColor
      Me.lblFillToBeDisplay.Text = .LocalSettingsUI_lblFillToBeDisplay
      Me.lblQrCodeGuidBackColor.Text = .LocalSettingsUI_lblBackgroundColor
      Me.lblTextColor.Text = .LocalSettingsUI_lblTextColor
      Me.lblBorderColor.Text = .LocalSettingsUI_lblBorderColor
      Me.lblErasebtn.Text = .LocalSettingsUI_lblErasebtn
      Me.lblKeyboardSize.Text = .LocalSettingsUI_lblKeyboardSize
      Me.lblBottomOfScreen.Text = .LocalSettingsUI_lblBottomOfScreen
      Me.lblMove.Text = .LocalSettingsUI_lblMove
      Me.lblPixel.Text = .LocalSettingsUI_lblPixel


      Me.chkStaticKeyboardLanguageAtKiosk.Text = .LocalSettingsUI_chkStaticKeyboardLanguageAtKiosk
      Me.chkActivateIDScanFunctionAtKiosk.Text = .LocalSettingsUI_chkActivateIDScanFunctionAtKiosk
      Me.chkOnlyAllowAlreadyPrebookedVisitors.Text = .LocalSettingsUI_chkOnlyAllowAlreadyPrebookedVisitors
      Me.lblMinimumIDNumberLength.Text = .LocalSettingsUI_lblMinimumIDNumberLength
      Me.chkOtherScanIdType.Text = .LocalSettingsUI_chkOtherScanIdTypeAtKiosk

      Me.lblControlSizeAtKiosk.Text = .LocalSettingsUI_lblControlSizeAtKiosk
      Me.radDefaultSize.Text = .LocalSettingsUI_radDefaultSize
      Me.radLowMediumSize.Text = .LocalSettingsUI_radLowMediumSize
      Me.radMediumSize.Text = .LocalSettingsUI_radMediumSize
      Me.radLargerSize.Text = .LocalSettingsUI_radLargerSize
      Me.lblPrebookVisitorSignInScancode.Text = .LocalSettingsUI_lblPrebookVisitorSignInScancode
      Me.radAutoLogin.Text = .LocalSettingsUI_radAutoLogin
      Me.radUsingSignInBtn.Text = .LocalSettingsUI_radUsingSignInBtn
      Me.radAutoLoginAfter.Text = .LocalSettingsUI_radAutoLoginAfter

      Me.lblManagerSettings.Text = .LocalSettingsUI_lblManagerSettings
      Me.chkUseShortCutKeys.Text = .LocalSettingsUI_ChkUseShortCutKeys

      Me.radNoPrinter.Text = .NoPrinter

      Me.chkHideSendNotification.Text = .LocalSettingsUI_chkHideSendNotification
      Me.chkHideHostField.Text = .LocalSettingsUI_chkHideHostField
      Me.chkShowClearformBtnAtKiosk.Text = .LocalSettingsUI_chkShowClearformBtnAtKiosk
      Me.lblSetDefaultHostToThisName.Text = .LocalSettingsUI_lblSetDefaultHostToThisName
      ' The courier default-host label reuses the general default-host key, as does the
      ' simple-queue label further down.
      Me.lblDefaultHostCourier.Text = .LocalSettingsUI_lblSetDefaultHostToThisName
      Me.lblSecondsToShowKioskVL122PrintDialogAtKiosk.Text = .LocalSettingsUI_lblSecondsToShowCustomMessageAtKiosk

      Me.chkShowPrintMsgWhenSignInKiosk.Text = .LocalSettingsUI_chkShowPrintMsgWhenSignInKiosk

      'Manager
      Me.chkAutoFillVisitorAndCompanyAtManager.Text = .LocalSettingsUI_chkAutoFillManagerNameCompany
      Me.chkAutoFillHostAtManager.Text = .LocalSettingsUI_chkAutoFillManagerHost
      ' The manager-side webcam, DirectShow, selected-webcam, multi-login and company-field
      ' options reuse the kiosk keys, so the kiosk and manager sections show matching wording.
      Me.chkWebcamAtManager.Text = .LocalSettingsUI_chkWebcam
      Me.chkUseDirectShowWebCamAtManager.Text = .LocalSettingsUI_chkUseDirectShowWebCam
      Me.chkUseSelectedWebCamAtManager.Text = .LocalSettingsUI_chkUseSelectedWebCam
      Me.chkHideMultiLoginAtManager.Text = .LocalSettingsUI_chkHideMultiLogin
      Me.chkHideCompanyFieldAtManager.Text = .LocalSettingsUI_chkHideCompanyField
      Me.chkActivateSkypeCall.Text = .LocalSettingsUI_chkActivateSkypeCall
      Me.radUseDefaultSkypeID.Text = .LocalSettingsUI_radUseDefaultSkypeID
      Me.radUseMultipleSkypeCallReceiver.Text = .LocalSettingsUI_radUseMultipleSkypeCallReceiver
      Me.chkUseHideSkypeCallControl.Text = .LocalSettingsUI_chkUseHideSkypeCallControl

      Me.radEmergencyListDialog.Text = .LocalSettingsUI_radEmergencyListDialog
      Me.radEmergencyListDialogOnlyPrintMail.Text = .LocalSettingsUI_radEmergencyListDialogOnlyPrintMail
      Me.radEmergencyListDialogPrintMail.Text = .LocalSettingsUI_radEmergencyListDialogPrintMail
      Me.lblEmergencyCountDownInfo.Text = .LocalSettingsUI_lblEmergencyCountDownInfo
      Me.lblEmergencyHeader.Text = .LocalSettingsUI_lblEmergencyHeader
      Me.chkShowEmergencyMapAtKiosk.Text = .LocalSettingsUI_chkShowEmergencyMapAtKiosk

      Me.chkIsPrintBadgeIfPrebookVisitorActivateByScanCodeOn.Text = .LocalSettingsUI_chkIsPrintBadgeIfPrebookVisitorActivateByScanCodeOn
      Me.chkShouldLogin.Text = .LocalSettingsUI_chkShouldLogin
      Me.ChkActivateControlForPrebookLogin.Text = .LocalSettingsUI_ChkActivateControlForPrebookLogin

      'Tab Control
      Me.tpStandard.Text = .LocalSettingsUI_tpStandard
      ' Tab page captions are set here too, so the tab strip shows localized names as soon as the
      ' page is shown.
      Me.tpAdvanced.Text = .LocalSettingsUI_tpAdvance

      'Start Screen
      Me.chkActivateStartScreenAtKiosk.Text = .LocalSettingsUI_chkActivateStartScreenAtKiosk
      Me.lblActivateStartScreenInfo.Text = .LocalSettingsUI_lblActivateStartScreenInfo
      'Staff Module
      Me.chkActivateStaffModule.Text = .LocalSettingsUI_chkActivateStaffModule
      Me.radStaffSignInFromEmployeeNumber.Text = .LocalSettingsUI_radStaffSignInFromEmployeeNumber
      Me.radStaffSignInFromSelectEmployee.Text = .LocalSettingsUI_radStaffSignInFromSelectEmployee
      Me.chkShowSearchBoxAtKioskStaffModule.Text = .LocalSettingsUI_chkShowSearchBoxAtKioskStaffModule
      Me.chkActivateStaffDetailsAtKiosk.Text = .LocalSettingsUI_chkActivateStaffDetailsAtKiosk
      Me.chkDoNotShowStaffIconAtKiosk.Text = .LocalSettingsUI_chkDoNotShowStaffIconAtKiosk
      Me.chkActivateVisitorLoginFunctionAtKiosk.Text = .LocalSettingsUI_chkActivateVisitorLoginFunctionAtKiosk
      Me.chkActivateManuallySignOutAtKiosk.Text = .LocalSettingsUI_chkActivateManuallySignOutAtKiosk
      Me.lblNumberSign.Text = .LocalSettingsUI_NumberSignForSearch
      Me.chkActivateCovidPass.Text = .LocalSettingsUI_chkActivateCovidPassCheckatSignIn

      Me.chkQrCodeGuidIconAtKiosk.Text = .LocalSettingsUI_chkQrCodeGuideIconatKiosk
      Me.lblScannerImage.Text = .LocalSettingsUI_lableScannerImageQrCodeGuide

      Me.chkActivateEmergencyListKiosk.Text = .LocalSettingsUI_chkActivateEmergencyListFunctionAtKiosk
      Me.lblChangeLocationAtKiosk.Text = .LocalSettingsUI_lblChangeLocationAtKiosk
      Me.chkActivateChangeLocationAtKiosk.Text = .LocalSettingsUI_chkActivateChangeLocationAtKiosk
      Me.lblChangeLocationComboboxText.Text = .LocalSettingsUI_lblChangeLocationComboboxText

      Me.lblAllowPrebookedVisitorHours.Text = .LocalSettingsUI_lblAllowPrebookVisiorHrs
      Me.lblAllowprebookedvisitorsAftermeeting.Text = .LocalSettingsUI_lblAllowPrebookVisiorHrs
      Me.lblAllowPrebookedVisitorMin.Text = .LocalSettingsUI_lblAllowPrebookVisiorMin
      Me.lblAllowPrebookedVisitorMinAfterMeeting.Text = .LocalSettingsUI_lblAllowPrebookVisiorMin
      Me.lblAllowPrebookedVisitorBeforeMetting.Text = .LocalSettingsUI_lblAllowPrebookVisiorBeforeMeeting
      Me.lblAllowPrebookedVisitorAfterMetting.Text = .LocalSettingsUI_lblAllowPrebookVisiorAfterMeeting
      Me.btnSetScannerPort.Text = .LocalSettingsUI_btnSetportifneeded
      Me.chkUsePcSoundforCheckInOut.Text = .LocalSettingsUI_chkUsePcSoundForCheckInOut
      Me.btnPlaySound.Text = .LocalSettingsUI_btnPlaySound
      Me.lblShowAddDeleteRelay.Text = .LocalSettingsUI_lblAddDeleteRelay
      Me.chkActivateQueueModule.Text = .LocalSettingsUI_chkActivateQueueModule

      'simple Queue........
      Me.chkActivateSimpleQueueModule.Text = .LocalSettingsUI_chkActivateSimpleQueueModule
      Me.lblSetDefaultHostForSimpleQueueVisitor.Text = .LocalSettingsUI_lblSetDefaultHostToThisName
      Me.lblPrintBadgeTemplateSimpleQueueVisitor.Text = .LocalSettingsUI_lblPrintBadgeTemplate

      Me.optRestartConterPerDay.Text = .LocalSettingsUI_optRestartConterPerDay
      Me.optRestartCountLoopEnd.Text = .LocalSettingsUI_optRestartContLoopEnd
      Me.chkActivateVisitQueueModule.Text = .LocalSettingsUI_chkActivateVisitQueueModule

      Me.chkActivateWebSiteKiosk.Text = .LocalSettingsUI_chkActivateWebSiteKiosk
      Me.lblBackgroundkiosk.Text = .LocalSettingsUI_lblBackgroundkiosk
      Me.chkActivateGetPinCodeModule.Text = .LocalSettingsUI_chkActivatePinCodesecurityModule
      Me.chkActivateCourierModule.Text = .LocalSettingsUI_chkActivateCourierModule
      Me.chkActivateGetPinCodeCourierModule.Text = .LocalSettingsUI_chkActivatePinCodesecurityModule
      Me.lblStaffRFIDCOMPort.Text = .LocalSettingsUI_SetStaffRFIDcomport
      Me.lblBewatorInfo.Text = .LocalSettingsUI_lblBewatorInfo

      Me.lblRcoConnection.Text = .LocalSettingsUI_lblRcoConnection

      ' These four strings go into fields, not onto controls, so they keep the current language
      ' for code outside this method that reads them.
      _addvisitorextrafieldsuigrouptext = .LocalSettingsUI_AddVisitorExtraFieldsUI
      _addvisitorextrafieldsuiformtext = .LocalSettingsUI_lblCourierSetting
      _addvisitorextrafieldsuilabeltext = .LocalSettingsUI_lblCourierSettingDescription
      _addvisitorextrafieldsuilblvisitorcompanytext = .LocalSettingsUI_lblVisitorCompanytext
      Me.lblDTMessageSettings.Text = .LocalSettingsUI_lblDTMessageSettings

      Me.chkDoNotPrintBadgeIfPrebookVisitorActivateByScanCodeOn.Text = .LocalSettingsUI_chkDoNotPrintBadgeIfPrebookVisitorActivateByScanCodeOn
      Me.lblTrioConnection.Text = .LocalSettingsUI_lblTrioconnection

      Me.chkHideVisitor.Text = .LocalSettingsUI_HidevisitorText
      Me.lblPrintBadgeTemplateCourier.Text = .LocalSettingsUI_lblPrintBadgeTemplateCourier

      ' Placed inside the With block, after both checkboxes have their captions, so Right already
      ' reflects the localized width.
      Me.chkActivateStaffDetailsAtKiosk.Left = Me.chkShowSearchBoxAtKioskStaffModule.Right + 5

      ' A separate ToolTip is made for each info picture box. Each text contains the two-character
      ' sequence backslash-n, which Visual Basic does not treat as an escape, so Replace turns it
      ' into real line breaks: "Line one\nLine two" shows as two lines.
      Dim ToolTip1 As New ToolTip()
      ToolTip1.SetToolTip(Me.pbVisitQinfo, .LocalSettingsUI_pbVisitQueueInfo.Replace("\n", Environment.NewLine))
      Dim ToolTip2 As New ToolTip()
      ToolTip2.SetToolTip(Me.pbVisitQurlInfo, .LocalSettingsUI_pbVisitQueueURLInfo.Replace("\n", Environment.NewLine))
      Dim ToolTip3 As New ToolTip()
      ToolTip3.SetToolTip(Me.PbkioskUrlinfo, .LocalSettingsUI_PbkioskUrlinfo.Replace("\n", Environment.NewLine))

    End With

    'adjust positions of various controls
    Me.numHostListLimitValue.Left = Me.chkUseHostListLimit.Right + 5
    Me.numMinimumIDNumberLength.Left = Me.lblMinimumIDNumberLength.Right + 5
    Me.cmbKeyboardSize.Left = Me.lblKeyboardSize.Right + 5
    ' A gap of 2 keeps the keyboard-language combo box right next to its checkbox; the Skype
    ' controls below use the same gap.
    Me.cmbStaticKeyboardLanguageAtKiosk.Left = Me.chkStaticKeyboardLanguageAtKiosk.Right + 2
    Me.txtDefaultSkypeID.Left = Me.radUseDefaultSkypeID.Right + 2
    Me.btnAddSkypeCallReceiver.Left = Me.radUseMultipleSkypeCallReceiver.Right + 2
    Me.btnSkypeUnlock.Left = Me.chkUseHideSkypeCallControl.Right + 2

    Me.cmbChangeLocation.Left = Me.lblChangeLocationComboboxText.Right + 5

    Me.btnBrowserEmergencyMap.Left = Me.chkShowEmergencyMapAtKiosk.Right + 5
    Me.numSecondsAutoLoginAfter.Left = Me.radAutoLoginAfter.Right + 5
    ' This is a chain of eight placements, and each reads the Right of a control moved just before
    ' it, so the lines must stay in this order. If the hours label ends at 200 and numSelectHours
    ' is 50 wide, the spin box sits at 205 to 255, the minutes label starts at 260, and so on
    ' along the row.
    Me.numSelectHours.Left = Me.lblAllowPrebookedVisitorHours.Right + 5
    Me.lblAllowPrebookedVisitorMin.Left = Me.numSelectHours.Right + 5
    Me.numSelectMin.Left = Me.lblAllowPrebookedVisitorMin.Right + 5
    Me.lblAllowPrebookedVisitorBeforeMetting.Left = Me.numSelectMin.Right + 5
    ' The after-meeting row repeats the same chain, starting from its own hours label.
    Me.numSelectHrAfterVisit.Left = Me.lblAllowprebookedvisitorsAftermeeting.Right + 5
    Me.lblAllowPrebookedVisitorMinAfterMeeting.Left = Me.numSelectHrAfterVisit.Right + 5
    Me.numSelectMinAfterVisit.Left = Me.lblAllowPrebookedVisitorMinAfterMeeting.Right + 5
    Me.lblAllowPrebookedVisitorAfterMetting.Left = Me.numSelectMinAfterVisit.Right + 5

    Me.btnWebCamBackColor.Left = Me.lblWebCamBackColor.Right + 5
    Me.btnPicodePageBackColor.Left = Me.lblPinCodeBackColor.Right + 5
    ' A gap of 15 puts the COVID pass colour label and button after the checkbox as a separate
    ' group on the same row.
    Me.lblCovidPassCheckBackground.Left = Me.chkActivateCovidPass.Right + 15
    Me.btnCovidPageBackColor.Left = Me.lblCovidPassCheckBackground.Right + 5
    ' This chain puts the QR guide colour label, its button, the scanner image label and its
    ' button on one row after the checkbox. Each step depends on the one before, so the order has
    ' to stay.
    Me.lblQrCodeGuidBackColor.Left = Me.chkQrCodeGuidIconAtKiosk.Right + 15
    Me.btnQrCodeGuidBackColor.Left = Me.lblQrCodeGuidBackColor.Right + 5
    Me.lblScannerImage.Left = Me.btnQrCodeGuidBackColor.Right + 15
    Me.btnScannerImage.Left = Me.lblScannerImage.Right + 5

    Me.btnBrowseIP.Left = Me.lblShowAddDeleteRelay.Right + 5
    Me.txtDefaultHostSimpleQueueVisitor.Left = Me.lblSetDefaultHostForSimpleQueueVisitor.Right + 5
    Me.btnDefaultHostSimpleQueueVisitor.Left = Me.txtDefaultHostSimpleQueueVisitor.Right + 5
    Me.cmbPrintBadgeTemplateSimpleQueueVisitor.Left = Me.lblPrintBadgeTemplateSimpleQueueVisitor.Right + 5
    Me.cmbPrintBadgeTemplateCourier.Left = Me.lblPrintBadgeTemplateCourier.Right + 5

    ' The play button is placed from the sound combo box after that box has moved, so these two
    ' lines must not be swapped.
    Me.cmbSoundType.Left = Me.chkUsePcSoundforCheckInOut.Right + 5
    Me.btnPlaySound.Left = Me.cmbSoundType.Right + 5
    Me.dtpRestartCounterAtTime.Left = Me.optRestartConterPerDay.Right + 5
    ' The COM port label is placed beside the staff module checkbox and also given that checkbox's
    ' Top, so the label and the combo box after it sit on the same row even if the designer put
    ' them elsewhere.
    Me.lblStaffRFIDCOMPort.Left = Me.chkActivateStaffModule.Right + 5
    Me.cmbStaffRFIDCOMPort.Left = Me.lblStaffRFIDCOMPort.Right + 5
    Me.lblStaffRFIDCOMPort.Top = Me.chkActivateStaffModule.Top
    ' Restart counter options on one row: the per-day option, then its time picker, then (after a
    ' gap of 10) the loop-end option and its spin box, each placed from the one before.
    Me.optRestartCountLoopEnd.Left = Me.dtpRestartCounterAtTime.Right + 10
    Me.nuRestartCountEndLoop.Left = Me.optRestartCountLoopEnd.Right + 2
    ' The URL info icon follows the visit queue address box, then the colour label, the colour
    ' button, the PIN label and the PIN box, each 5 or 15 pixels after the previous one.
    Me.pbVisitQurlInfo.Left = Me.txtVisitQueueAddress.Right + 5
    Me.lblVisitQueueBackColor.Left = Me.pbVisitQurlInfo.Right + 15
    Me.btnVisitQueuePageBackColor.Left = Me.lblVisitQueueBackColor.Right + 5
    ' The kiosk website row follows the same pattern: info icon, then the background label and its
    ' button.
    Me.PbkioskUrlinfo.Left = Me.txtActivateWebSiteKiosk.Right + 5
    Me.lblBackgroundkiosk.Left = Me.PbkioskUrlinfo.Right + 15
    Me.btnbackgroundkiosk.Left = Me.lblBackgroundkiosk.Right + 5
    Me.lblVisitQPIN.Left = Me.btnVisitQueuePageBackColor.Right + 15
    Me.txtVisitQueuePin.Left = Me.lblVisitQPIN.Right + 5
    Me.btnVisitQueuePageBackColor.Left = Me.lblVisitQueueBackColor.Right + 5
    ' The visit queue info icon is placed from its checkbox, which got its localized caption
    ' above.
    Me.pbVisitQinfo.Left = Me.chkActivateVisitQueueModule.Right + 5
    Me.txtDefaultHostCourierVisit.Left = Me.lblDefaultHostCourier.Right + 5
    Me.btnDefaultHostCourier.Left = Me.txtDefaultHostCourierVisit.Right + 5
    Me.numNumberSign.Left = Me.lblNumberSign.Right + 5

    ' lblPinCodeBackColor moves here, so btnPicodePageBackColor has to be placed again from the
    ' label's new Right; the placement made earlier used the label's old position. The courier row
    ' ends up as checkbox, fill label, fill button, PIN colour label, PIN colour button.
    Me.lblFillToBeDisplay.Left = Me.chkActivateCourierModule.Right + 15
    Me.btnFillDisplay.Left = Me.lblFillToBeDisplay.Right + 5
    Me.lblPinCodeBackColor.Left = Me.btnFillDisplay.Right + 15
    Me.btnPicodePageBackColor.Left = Me.lblPinCodeBackColor.Right + 5
    ' The DT message button, then the Trio label and button, are chained so the Trio controls keep
    ' a gap of 10 after the DT button.
    Me.btnDTMessageSettings.Left = Me.lblDTMessageSettings.Right + 5
    Me.lblTrioConnection.Left = Me.btnDTMessageSettings.Right + 10
    Me.btnTrioConnection.Left = Me.lblTrioConnection.Right + 5


    ' Scrolls the page back to its top-left corner after the relayout, so it opens at the start
    ' however far it had been scrolled.
    Me.AutoScrollPosition = New Drawing.Point(0, 0)
  End Sub

  ''' <summary>
  ''' Both reload calls run before the properties are read, so the fields pick up whatever objects
  ''' the singleton holds after any refresh. If the properties were read first, the fields could
  ''' keep objects that a reload then replaced.
  ''' </summary>
  Protected Overrides Sub LoadSettings()
    ManagerApplication.Singleton.ReloadGlobalSettingsIfNeeded()
    ManagerApplication.Singleton.ReloadLocalSettingsIfNeeded()
    ' These fields are the objects the page edits, and SaveSettings later saves them.
    _globalSettings = ManagerApplication.Singleton.GlobalSettings
    _localSettings = ManagerApplication.Singleton.LocalSettings
  End Sub

  ''' <summary>
  ''' Saves the local settings first, then the global ones, using the objects LoadSettings put in
  ''' the fields. For each one, Execute persists it and only then is it given to the singleton, so
  ''' the rest of the application sees it only after the save step.
  ''' </summary>
  Protected Overrides Sub SaveSettings()
    Dim service As New BsLocalSettingsSave(_localSettings)
    ' If Execute throws, SetNewLocalSettings is skipped and the global save below is not
    ' attempted, because the exception leaves the method at this line.
    service.Execute()
    ManagerApplication.Singleton.SetNewLocalSettings(_localSettings)

    Dim service2 As New BsGlobalSettingsSave(_globalSettings)
    ' A failure here leaves the local settings already saved and handed to the singleton, while
    ' the global ones are not passed on.
    service2.Execute()
    ManagerApplication.Singleton.SetNewGlobalSettings(_globalSettings)

  End Sub


End Class
