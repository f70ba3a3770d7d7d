' Event handlers for the kiosk part of the local settings page. Most handlers keep dependent
' controls enabled or disabled to match their parent checkbox or radio button. Others open modal
' editor dialogs and write the result back into _localSettings or _globalSettings, or save printer
' and badge layout settings. Saving is skipped while _initialValue or _isChangedBadge is set, and
' IsDirty marks changes that still need saving. Some controls depend on two parents at once, so
' every handler involved recomputes the same expression. That way the final state is correct
' whichever parent changes last. The two location combos are filled from global settings and show
' names looked up in _locationList.
Imports System.DirectoryServices.AccountManagement
Imports System.Drawing.Printing
Imports SolveZo.BusinessServices
Imports Alnovik.BusinessServices
Imports Alnovik.ApplicationFramework
Imports SolveZo.BusinessObjects
Imports SolveZo.Common
Imports SX
Imports System.ServiceProcess
Imports System.Data.SqlClient

#If Not MONO Then
Imports System.Management
#Else
Imports System.Management.Instrumentation
#End If
Partial Public Class LocalSettingsUI
    Inherits SettingsPageBase

    ''' <summary>
    ''' Shared by both print-mode radios. SynchControls runs before the guard, so the enabled state
    ''' follows the radios even while saving is suppressed. After the guard, the list, emergency
    ''' list, badge and visit queue printer settings are each saved.
    ''' </summary>
    Private Sub radPrintAtRegistration_CheckedChanged(sender As Object, e As EventArgs) Handles radSelectedPrint.CheckedChanged, radPrintAtRegistration.CheckedChanged
        SynchControls()

        ' Nothing is saved while either flag is set, so changes made to the controls in that state
        ' do not trigger printer saves.
        If _initialValue Or _isChangedBadge Then Return

        TrySaveListPrinter()
        TrySaveEmergencyListPrinter()
        TrySaveBadgePrinter(GetCurrentBadge())
        TrySaveVisitQueueListPrinter()

    End Sub

    ''' <summary>
    ''' Shared by the rotation checkbox and both orientation radios. The handler always saves the
    ''' layout for the badge currently shown.
    ''' </summary>
    Private Sub rbHorizontal_CheckedChanged(sender As Object, e As EventArgs) Handles chkRotation.CheckedChanged, rbVertical.CheckedChanged, rbHorizontal.CheckedChanged

        If _initialValue Or _isChangedBadge Then Return

        SaveBadgePrintLayOutSettings(GetCurrentBadge())

        ' The option is matched by position. Reordering the items in cmbPrintingItemsOption
        ' changes which option makes every Employee-type badge in the global list save its layout
        ' as well.
        If cmbPrintingItemsOption.SelectedIndex = 3 Then
            For Each badge In _globalSettings.BadgeList
                If badge.BadgeType = BatchPrintSettings.BadgeTypes.Employee Then
                    SaveBadgePrintLayOutSettings(badge)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Same save logic as rbHorizontal_CheckedChanged, here for the margin and size numeric
    ''' controls. Keep the two handlers in step if either changes.
    ''' </summary>
    Private Sub numTextMarginLeft_ValueChanged(sender As Object, e As EventArgs) Handles numTextMarginRight.ValueChanged, numBadgeWidth.ValueChanged, numBadgeHeight.ValueChanged, numTextMarginLeft.ValueChanged

        If _initialValue Or _isChangedBadge Then Return

        SaveBadgePrintLayOutSettings(GetCurrentBadge())

        If cmbPrintingItemsOption.SelectedIndex = 3 Then
            For Each badge In _globalSettings.BadgeList
                If badge.BadgeType = BatchPrintSettings.BadgeTypes.Employee Then
                    SaveBadgePrintLayOutSettings(badge)
                End If
            Next
        End If
    End Sub

    Private Sub btnBrowse_Click(sender As Object, e As EventArgs) Handles btnBrowse.Click

        Dim openFile As OpenFileDialog2 = New OpenFileDialog2()

        If openFile.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            Me.txtDoorPath.Text = openFile.SelectedFileName
        End If

        ' IsDirty is set even when the dialog is cancelled and the path is unchanged.
        Me.IsDirty = True
    End Sub

    Private Sub btnDoorOpenedTest_Click(sender As Object, e As EventArgs) Handles btnDoorOpenedTest.Click

        ' The trimmed path is written into the settings before the test runs, so testing also
        ' changes the stored DoorOpener path.
        _localSettings.DoorOpener.SourcePath = txtDoorPath.Text.Trim

        TestDoorOpener()

    End Sub

    ''' <summary>
    ''' Starts whatever file the stored path points to. Any failure, such as an empty or missing
    ''' path, is caught and written to the event log instead of being shown to the user.
    ''' </summary>
    Private Sub TestDoorOpener()
        Try
            Dim proc As Process = New Process()
            proc.StartInfo.FileName = _localSettings.DoorOpener.SourcePath
            proc.Start()
        Catch ex As Exception
            Alnovik.BusinessServices.LogEvent.AddEventLog("LocalSettingsUI:TestDoorOpener", ex.Message, "SolveZo", Diagnostics.EventLogEntryType.Error, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Two independent groups: the file-based door opener controls follow radDoorOpenedEnable, and
    ''' the IP-based controls follow radRunIpbasedIO.
    ''' </summary>
    Private Sub SyncDoorControl()
        btnBrowse.Enabled = radDoorOpenedEnable.Checked
        txtDoorPath.Enabled = radDoorOpenedEnable.Checked
        btnDoorOpenedTest.Enabled = radDoorOpenedEnable.Checked
        cmbDoorChoice.Enabled = radDoorOpenedEnable.Checked

        lblDoorTriggerBy.Enabled = radDoorOpenedEnable.Checked

        btnBrowseIP.Enabled = radRunIpbasedIO.Checked
        txtIP.Enabled = radRunIpbasedIO.Checked
        btnIPWork.Enabled = radRunIpbasedIO.Checked

        cmbTriggerBy.Enabled = radRunIpbasedIO.Checked
        lblTriggerBy.Enabled = radRunIpbasedIO.Checked
    End Sub

    Private Sub chkDoorOpenedEnable_CheckedChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub radDoorOpenedEnable_CheckedChanged(sender As Object, e As EventArgs) Handles radRunIpbasedIO.CheckedChanged, radDoorOpenedEnable.CheckedChanged
        ' While _initialValue is set, neither IsDirty nor the control sync is updated.
        If _initialValue Then Return
        Me.IsDirty = True
        SyncDoorControl()
    End Sub

    Private Sub radRunIpbasedIO_Click(sender As Object, e As EventArgs) Handles radRunIpbasedIO.Click, radDoorOpenedEnable.Click
        Dim radioButton As RadioButton = CType(sender, RadioButton)
        ' Click handling for the two door radios goes to Helper, which receives the clicked button
        ' and both members of the group.
        Helper.RadioButtonGroupClickCheckUncheck(radioButton, radDoorOpenedEnable, radRunIpbasedIO)
    End Sub

    Private Sub chkAutoFillKioskNameCompany_CheckedChanged(sender As Object, e As EventArgs) Handles chkAutoFillKioskNameCompany.CheckedChanged
        ' Host auto-fill depends on name and company auto-fill. Clearing the parent also clears
        ' the child, so the child is never left checked while disabled.
        chkAutoFillHost.Enabled = chkAutoFillKioskNameCompany.Checked
        If chkAutoFillKioskNameCompany.Checked = False Then chkAutoFillHost.Checked = False
    End Sub

    Private Sub chkAutoFillVisitorAndCompanyAtManager_CheckedChanged(sender As Object, e As EventArgs) Handles chkAutoFillVisitorAndCompanyAtManager.CheckedChanged
        ' Same parent and child rule as the kiosk auto-fill pair, applied to the manager-side
        ' options.
        chkAutoFillHostAtManager.Enabled = chkAutoFillVisitorAndCompanyAtManager.Checked
        If chkAutoFillVisitorAndCompanyAtManager.Checked = False Then chkAutoFillHostAtManager.Checked = False
    End Sub

    Private Sub radPrintAtRegistration_Click(sender As Object, e As EventArgs) Handles radPrintAtRegistration.Click
        Dim RadioButton As RadioButton = CType(sender, RadioButton)
        ' Inverts Checked on each click. The resulting CheckedChanged runs the shared print-mode
        ' handler above, which re-syncs the controls and saves the printers.
        RadioButton.Checked = Not RadioButton.Checked
    End Sub

    Private Sub cmdBewator_Click(sender As System.Object, e As System.EventArgs) Handles cmdBewator.Click

        Dim objEditBewatorSetting As New EditBewatorSettingUI
        ' The dialog receives _localSettings directly, and the dialog result is not checked here.
        objEditBewatorSetting.ShowDialog(me, _localSettings)

    End Sub

    Private Sub btnHostFilter_Click(sender As Object, e As EventArgs) Handles btnHostFilter.Click
        Dim HostFilterForm As HostFilterConditionUI = New HostFilterConditionUI(_localSettings.HostFilterList, "kiosk")
        ' Only an OK result changes anything. Clear plus AddRange refills the existing list object
        ' that _localSettings holds rather than replacing it.
        If HostFilterForm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            _localSettings.HostFilterList.Clear()
            _localSettings.HostFilterList.AddRange(HostFilterForm.HostFilterList)
        End If
    End Sub

    Private Sub chkActivateFingerPrintScannerAtKiosk_CheckedChanged(sender As Object, e As EventArgs) Handles chkActivateFingerPrintScannerAtKiosk.CheckedChanged
        numSecondsToShowFingerPrintScanner.Enabled = chkActivateFingerPrintScannerAtKiosk.Checked
        chkFingerPrintScanMandatory.Enabled = chkActivateFingerPrintScannerAtKiosk.Checked
    End Sub

    Private Sub chkActivateIDScanFunctionAtKiosk_CheckedChanged(sender As Object, e As EventArgs) Handles chkActivateIDScanFunctionAtKiosk.CheckedChanged
        ' The ID-scan sub-options are usable only while ID scan is active.
        chkOnlyAllowAlreadyPrebookedVisitors.Enabled = chkActivateIDScanFunctionAtKiosk.Checked
        numMinimumIDNumberLength.Enabled = chkActivateIDScanFunctionAtKiosk.Checked

        chkOtherScanIdType.Enabled = chkActivateIDScanFunctionAtKiosk.Checked
        ' The other-ID-type combo needs both ID scan and its own checkbox. When the checkbox is
        ' disabled, its Enabled value is False, so the combo is disabled too.
        If chkOtherScanIdType.Enabled = True Then
            cmbOtherScanIdTypeValue.Enabled = chkOtherScanIdType.Checked
        Else
            cmbOtherScanIdTypeValue.Enabled = chkOtherScanIdType.Enabled
        End If

        ' Turning ID scan on clears the PIN code, courier and courier PIN modules. Turning it off
        ' does not re-check them.
        If chkActivateIDScanFunctionAtKiosk.Checked = True Then
            chkActivateGetPinCodeModule.Checked = False
        End If

        If chkActivateIDScanFunctionAtKiosk.Checked = True Then
            chkActivateCourierModule.Checked = False
            chkActivateGetPinCodeCourierModule.Checked = False
        End If

    End Sub

    Private Sub chkOtherScanIdType_CheckedChanged(sender As Object, e As EventArgs) Handles chkOtherScanIdType.CheckedChanged
        cmbOtherScanIdTypeValue.Enabled = chkOtherScanIdType.Checked
    End Sub

    Private Sub chkHideHostField_CheckedChanged(sender As Object, e As EventArgs) Handles chkHideHostField.CheckedChanged
        ' The default host controls are enabled only while the host field is hidden.
        txtDefaultHost.Enabled = chkHideHostField.Checked
        btnSelectDefaultHost.Enabled = chkHideHostField.Checked
    End Sub

    ''' <summary>
    ''' Rebuilds the list from active languages that pass IsDefaultKioskLanguage. SelectedIndex is
    ''' then set to -1, so no language is selected until one is assigned.
    ''' </summary>
    Private Sub FillStaticKeyboardLanguage()
        cmbStaticKeyboardLanguageAtKiosk.Items.Clear()
        For Each lang In _globalSettings.VisitorScreenLanguage.LanguageList
            If lang.IsActive AndAlso IsDefaultKioskLanguage(lang) Then
                cmbStaticKeyboardLanguageAtKiosk.Items.Add(lang)
            End If
        Next
        cmbStaticKeyboardLanguageAtKiosk.SelectedIndex = -1
    End Sub

    Private Function IsDefaultKioskLanguage(lang As VisitorLanguage) As Boolean
        ' ToLower makes the match case-insensitive, so "ENG" and "eng" both pass. Languages whose
        ' code is not listed never appear in the static keyboard combo.
        Select Case lang.GetElementValue("Code").ToLower
            Case "eng", "swe", "no", "den", "ger", "aus", "pol", "fin", "lat", "est", "itl"
                Return True
        End Select
        Return False
    End Function

    Private Sub cmbStaticKeyboardLanguageAtKiosk_Format(sender As Object, e As ListControlConvertEventArgs) Handles cmbStaticKeyboardLanguageAtKiosk.Format
        ' Shows LanguageDisplayName instead of the object's ToString for VisitorLanguage items.
        ' Any other item falls back to ToString.
        If e.DesiredType Is GetType(String) Then
            If TypeOf e.ListItem Is VisitorLanguage Then
                Dim lang As VisitorLanguage = CType(e.ListItem, VisitorLanguage)
                e.Value = lang.LanguageDisplayName
            Else
                e.Value = e.ListItem.ToString
            End If
        End If
    End Sub

    Private Sub rbKioskVL122_CheckedChanged(sender As Object, e As EventArgs) Handles rbKioskVL122.CheckedChanged
        numSecondsToShowKioskVL122PrintDialogAtKiosk.Enabled = rbKioskVL122.Checked
    End Sub

    Private Sub chkShouldLogin_CheckedChanged(sender As Object, e As EventArgs) Handles chkShouldLogin.CheckedChanged
        ' The three login-mode controls follow chkShouldLogin. The seconds field needs both login
        ' enabled and the "after" radio checked.
        radAutoLogin.Enabled = chkShouldLogin.Checked
        radUsingSignInBtn.Enabled = chkShouldLogin.Checked

        radAutoLoginAfter.Enabled = chkShouldLogin.Checked
        numSecondsAutoLoginAfter.Enabled = chkShouldLogin.Checked AndAlso radAutoLoginAfter.Checked

        Me.IsDirty = True
    End Sub

    Private Sub radAutoLoginAfter_CheckedChanged(sender As Object, e As EventArgs) Handles radAutoLoginAfter.CheckedChanged
        numSecondsAutoLoginAfter.Enabled = radAutoLoginAfter.Checked
    End Sub

    Private Sub chkUseTouchKeyboard_CheckedChanged(sender As Object, e As EventArgs) Handles chkUseTouchKeyboard.CheckedChanged

        ' These options depend only on the touch keyboard being on.
        chkUseInbuiltKeyboard.Enabled = chkUseTouchKeyboard.Checked
        chkHideMousePointer.Enabled = chkUseTouchKeyboard.Checked
        chkUseEraseClearBtn.Enabled = chkUseTouchKeyboard.Checked
        chkDefaultNumericKeyboard.Enabled = chkUseTouchKeyboard.Checked

        ' Key Config

        btnKeyBackColor.Enabled = chkUseTouchKeyboard.Checked AndAlso chkUseInbuiltKeyboard.Checked
        btnKeyTextColor.Enabled = chkUseTouchKeyboard.Checked AndAlso chkUseInbuiltKeyboard.Checked
        btnKeyBorderColor.Enabled = chkUseTouchKeyboard.Checked AndAlso chkUseInbuiltKeyboard.Checked
        cmbKeyboardSize.Enabled = chkUseTouchKeyboard.Checked AndAlso chkUseInbuiltKeyboard.Checked
        txtKeyboardBottomLocationY.Enabled = chkUseTouchKeyboard.Checked AndAlso chkUseInbuiltKeyboard.Checked

        chkStaticKeyboardLanguageAtKiosk.Enabled = chkUseTouchKeyboard.Checked AndAlso chkUseInbuiltKeyboard.Checked
        ' The language combo needs three checkboxes: touch keyboard, inbuilt keyboard and static
        ' language.
        cmbStaticKeyboardLanguageAtKiosk.Enabled = chkUseTouchKeyboard.Checked AndAlso chkUseInbuiltKeyboard.Checked AndAlso chkStaticKeyboardLanguageAtKiosk.Checked

        ' Clearing the touch keyboard also clears the inbuilt keyboard. That fires its handler,
        ' which recomputes the dependent controls with both values now false.
        If chkUseTouchKeyboard.Checked = False Then
            chkUseInbuiltKeyboard.Checked = False
        End If
    End Sub

    Private Sub chkUseInbuiltKeyboard_CheckedChanged(sender As Object, e As EventArgs) Handles chkUseInbuiltKeyboard.CheckedChanged

        ' Repeats the enable expressions from the touch keyboard handler, so the result is the
        ' same whichever of the two checkboxes changes last.
        btnKeyBackColor.Enabled = chkUseTouchKeyboard.Checked AndAlso chkUseInbuiltKeyboard.Checked
        btnKeyTextColor.Enabled = chkUseTouchKeyboard.Checked AndAlso chkUseInbuiltKeyboard.Checked
        btnKeyBorderColor.Enabled = chkUseTouchKeyboard.Checked AndAlso chkUseInbuiltKeyboard.Checked
        cmbKeyboardSize.Enabled = chkUseTouchKeyboard.Checked AndAlso chkUseInbuiltKeyboard.Checked
        txtKeyboardBottomLocationY.Enabled = chkUseTouchKeyboard.Checked AndAlso chkUseInbuiltKeyboard.Checked

        chkStaticKeyboardLanguageAtKiosk.Enabled = chkUseTouchKeyboard.Checked AndAlso chkUseInbuiltKeyboard.Checked
        cmbStaticKeyboardLanguageAtKiosk.Enabled = chkUseTouchKeyboard.Checked AndAlso chkUseInbuiltKeyboard.Checked AndAlso chkStaticKeyboardLanguageAtKiosk.Checked
    End Sub

    Private Sub chkStaticKeyboardLanguageAtKiosk_CheckedChanged(sender As Object, e As EventArgs) Handles chkStaticKeyboardLanguageAtKiosk.CheckedChanged
        ' Same three-way condition as in the two keyboard handlers above.
        cmbStaticKeyboardLanguageAtKiosk.Enabled = chkUseTouchKeyboard.Checked AndAlso chkUseInbuiltKeyboard.Checked AndAlso chkStaticKeyboardLanguageAtKiosk.Checked
    End Sub

    Private Sub btnColorPicker_Click(sender As Object, e As EventArgs) Handles btnbackgroundkiosk.Click, _
    btnQrCodeGuidBackColor.Click, btnPicodePageBackColor.Click, btnWebCamBackColor.Click, _
    btnCovidPageBackColor.Click, btnVisitQueuePageBackColor.Click, btnKeyTextColor.Click, btnKeyBackColor.Click, _
    btnKeyBorderColor.Click
        ' Shared by every color button. Each button's BackColor holds the chosen color, so the
        ' dialog opens on the current color.
        Dim btnSender As Button = CType(sender, Button)
        ColorDlg.Color = btnSender.BackColor
        ' Any result other than Cancel is accepted as the new color.
        If ColorDlg.ShowDialog <> Windows.Forms.DialogResult.Cancel Then
            btnSender.BackColor = ColorDlg.Color
        End If
    End Sub

    Private Sub btnEraseColor_Click(sender As Object, e As EventArgs) Handles btnEraseColor.Click
        GrpEraseColor.Visible = True
    End Sub

    ''' <summary>
    ''' Builds the keyboard size labels by reusing texts from the size radios. For example, Larger
    ''' takes radMediumSize.Text with "150" replaced by "125", and Largest takes radLargerSize.Text
    ''' with "200" replaced by "150". If a radio text does not contain that number, it is used
    ''' unchanged. Size values without a case leave e.Value as it was.
    ''' </summary>
    Private Sub cmbKeyboardSize_Format(sender As Object, e As ListControlConvertEventArgs) Handles cmbKeyboardSize.Format
        If e.DesiredType Is GetType(String) Then
            If TypeOf e.ListItem Is SolveZoLocalSettings.ControlSize Then
                Dim sz As SolveZoLocalSettings.ControlSize = CType(e.ListItem, SolveZoLocalSettings.ControlSize)
                Select Case sz
                    Case SolveZoLocalSettings.ControlSize.Small
                        e.Value = ManagerApplication.Singleton.Resources.Strings.LocalSettingsUI_KeyboardSmallSize
                    Case SolveZoLocalSettings.ControlSize.Middle
                        e.Value = radDefaultSize.Text
                    Case SolveZoLocalSettings.ControlSize.Larger
                        e.Value = radMediumSize.Text.Replace("150", "125")
                    Case SolveZoLocalSettings.ControlSize.Largest
                        e.Value = radLargerSize.Text.Replace("200", "150")
                End Select
            Else
                e.Value = e.ListItem.ToString
            End If
        End If
    End Sub

    Private Sub NumbericTextbox_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtKeyboardBottomLocationY.KeyPress
        Dim sValidChars As String = "-0123456789" & vbBack
        ' InStr returns 0 when the typed character is not in the allowed set. Such keys are marked
        ' handled, so only digits, '-' and backspace reach the textbox.
        If InStr(sValidChars, e.KeyChar.ToString) = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub chkAutoSuggestHostListAtKiosk_CheckedChanged(sender As Object, e As EventArgs) Handles chkAutoSuggestHostListAtKiosk.CheckedChanged
        chkUseHostListLimit.Enabled = chkAutoSuggestHostListAtKiosk.Checked
        ' The limit value needs both host auto-suggest and the limit checkbox.
        numHostListLimitValue.Enabled = chkUseHostListLimit.Checked = True AndAlso chkAutoSuggestHostListAtKiosk.Checked
    End Sub

    Private Sub chkUseHostListLimit_CheckedChanged(sender As Object, e As EventArgs) Handles chkUseHostListLimit.CheckedChanged
        numHostListLimitValue.Enabled = chkUseHostListLimit.Checked = True
    End Sub

    Private Sub chkActivateSkypeCall_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkActivateSkypeCall.CheckedChanged
        SynchSkypeCallControls()
    End Sub

    Private Sub radUseDefaultSkypeID_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles radUseDefaultSkypeID.CheckedChanged
        SynchSkypeCallControls()
    End Sub

    Private Sub radUseMultipleSkypeCallReceiver_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles radUseMultipleSkypeCallReceiver.CheckedChanged
        SynchSkypeCallControls()
    End Sub

    ''' <summary>
    ''' Public, so it can also be called from outside these handlers. The default Skype ID text is
    ''' editable only with the default radio checked. Adding receivers is allowed only with the
    ''' multiple-receiver radio checked. Everything is disabled when Skype calling is off.
    ''' </summary>
    Public Sub SynchSkypeCallControls()
        Me.radUseDefaultSkypeID.Enabled = chkActivateSkypeCall.Checked
        Me.txtDefaultSkypeID.Enabled = chkActivateSkypeCall.Checked AndAlso radUseDefaultSkypeID.Checked
        Me.radUseMultipleSkypeCallReceiver.Enabled = chkActivateSkypeCall.Checked
        Me.btnAddSkypeCallReceiver.Enabled = chkActivateSkypeCall.Checked AndAlso radUseMultipleSkypeCallReceiver.Checked
        Me.chkUseHideSkypeCallControl.Enabled = chkActivateSkypeCall.Checked
    End Sub

    Private Sub btnAddSkypeCallReceiver_Click(sender As System.Object, e As System.EventArgs) Handles btnAddSkypeCallReceiver.Click
        Dim ui As New EditSkypeContactUI(_localSettings.SkypeContactList)
        ' On OK, the contact list is replaced by the list the dialog returns.
        If ui.ShowDialog = Windows.Forms.DialogResult.OK Then
            _localSettings.SkypeContactList = ui.SkypeContactList
        End If
    End Sub

    Private Sub btnBrowseIP_Click(sender As System.Object, e As System.EventArgs) Handles btnBrowseIP.Click
        ' The dialog edits the current web door opener settings and can use the global
        ' user-defined fields.
        Dim ui As New DoorOpenSettingUI(_localSettings.DoorOpnerWEB, _globalSettings.UserDefinedFields)
        If ui.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' On OK, the returned contact replaces the stored one, and IsEnable is set from the IP
            ' radio so the flag matches the page.
            _localSettings.DoorOpnerWEB = ui.doorContact
            _localSettings.DoorOpnerWEB.IsEnable = radRunIpbasedIO.Checked
        End If
        ' Marked dirty whether or not the dialog was confirmed.
        Me.IsDirty = True
    End Sub

    Private Sub chkUseHideSkypeCallControl_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkUseHideSkypeCallControl.CheckedChanged
        btnSkypeUnlock.Enabled = chkUseHideSkypeCallControl.Checked
    End Sub

    Private Sub btnSkypeUnlock_Click(sender As System.Object, e As System.EventArgs) Handles btnSkypeUnlock.Click
        Dim ui As New EditSkypeUnlockUI()
        ' The dialog is seeded with the stored message, and the message is written back only on
        ' OK.
        ui.SkypeMessage = _localSettings.SkypeUnlockMessage
        If ui.ShowDialog() = Windows.Forms.DialogResult.OK Then
            _localSettings.SkypeUnlockMessage = ui.SkypeMessage
        End If
    End Sub

    Private Sub chkActivateStaffModule_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkActivateStaffModule.CheckedChanged
        radStaffSignInFromEmployeeNumber.Enabled = chkActivateStaffModule.Checked
        radStaffSignInFromSelectEmployee.Enabled = chkActivateStaffModule.Checked
        ' The search box and staff details options apply only to the select-employee sign-in mode.
        ' They need both the staff module and that radio.
        chkShowSearchBoxAtKioskStaffModule.Enabled = chkActivateStaffModule.Checked AndAlso radStaffSignInFromSelectEmployee.Checked
        chkActivateStaffDetailsAtKiosk.Enabled = chkActivateStaffModule.Checked AndAlso radStaffSignInFromSelectEmployee.Checked
        chkDoNotShowStaffIconAtKiosk.Enabled = chkActivateStaffModule.Checked
        cmbStaffRFIDCOMPort.Enabled = chkActivateStaffModule.Checked
    End Sub

    Private Sub radStaffSignInFromSelectEmployee_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles radStaffSignInFromSelectEmployee.CheckedChanged
        chkShowSearchBoxAtKioskStaffModule.Enabled = chkActivateStaffModule.Checked AndAlso radStaffSignInFromSelectEmployee.Checked
        chkActivateStaffDetailsAtKiosk.Enabled = chkActivateStaffModule.Checked AndAlso radStaffSignInFromSelectEmployee.Checked
        ' Clears the other sign-in radio in code, so the pair stays exclusive.
        If radStaffSignInFromSelectEmployee.Checked Then
            radStaffSignInFromEmployeeNumber.Checked = False
        End If
        ' The hide-staff-icon checkbox is checked exactly when neither sign-in radio is checked.
        ' With employee number checked it becomes False, and with both unchecked it becomes True.
        chkDoNotShowStaffIconAtKiosk.Checked = Not radStaffSignInFromEmployeeNumber.Checked AndAlso Not radStaffSignInFromSelectEmployee.Checked
    End Sub

    Private Sub radStaffSignInFromEmployeeNumber_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles radStaffSignInFromEmployeeNumber.CheckedChanged
        If radStaffSignInFromEmployeeNumber.Checked Then
            radStaffSignInFromSelectEmployee.Checked = False
        End If
        ' Same exclusivity rule and staff icon rule as the select-employee handler.
        chkDoNotShowStaffIconAtKiosk.Checked = Not radStaffSignInFromEmployeeNumber.Checked AndAlso Not radStaffSignInFromSelectEmployee.Checked
    End Sub

    Private Sub chkActivateChangeLocationAtKiosk_CheckedChanged(sender As Object, e As EventArgs) Handles chkActivateChangeLocationAtKiosk.CheckedChanged
        cmbChangeLocation.Enabled = chkActivateChangeLocationAtKiosk.Checked
    End Sub

    Private Sub chkActivateCovidPass_CheckedChanged(sender As Object, e As EventArgs) Handles chkActivateCovidPass.CheckedChanged
        ' The COVID pass needs the start screen, so checking it also checks the start screen.
        ' Unchecking it leaves the start screen as it is.
        If chkActivateCovidPass.Checked Then chkActivateStartScreenAtKiosk.Checked = True
        btnCovidPageBackColor.Enabled = chkActivateCovidPass.Checked
    End Sub

    Private Sub chkQrCodeGuidIconAtKiosk_CheckedChanged(sender As Object, e As EventArgs) Handles chkQrCodeGuidIconAtKiosk.CheckedChanged
        ' Like the COVID pass, the QR guide icon forces the start screen on and leaves it
        ' unchanged when cleared.
        If chkQrCodeGuidIconAtKiosk.Checked Then chkActivateStartScreenAtKiosk.Checked = True
        btnQrCodeGuidBackColor.Enabled = chkQrCodeGuidIconAtKiosk.Checked
        btnScannerImage.Enabled = chkQrCodeGuidIconAtKiosk.Checked
    End Sub

    Private Sub chkActivateVisitorLoginFunctionAtKiosk_CheckedChanged(sender As Object, e As EventArgs) Handles chkActivateVisitorLoginFunctionAtKiosk.CheckedChanged
        ' These options are usable only while visitor login at the kiosk is active.
        chkActivateManuallySignOutAtKiosk.Enabled = chkActivateVisitorLoginFunctionAtKiosk.Checked
        chkActivateCovidPass.Enabled = chkActivateVisitorLoginFunctionAtKiosk.Checked
        chkActivateGetPinCodeModule.Enabled = chkActivateVisitorLoginFunctionAtKiosk.Checked
        numNumberSign.Enabled = chkActivateVisitorLoginFunctionAtKiosk.Checked
    End Sub

    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl1.SelectedIndexChanged
    End Sub

    Private Sub TabControl1_GotFocus(sender As Object, e As EventArgs) Handles TabControl1.GotFocus
        ' Restores the page's scroll position from _previousScrollPosition whenever the tab
        ' control gains focus.
        Me.AutoScrollPosition = _previousScrollPosition
    End Sub

    Private Sub cmbScannerCOMPort_DropDown(sender As Object, e As EventArgs) Handles cmbScannerCOMPort.DropDown

        ' The list is rebuilt on every dropdown, so it reflects the ports present at that moment.
        ' The "COM" prefix is stripped, so "COM3" is listed as "3".
        cmbScannerCOMPort.Items.Clear()
        For Each s As String In System.IO.Ports.SerialPort.GetPortNames()
            cmbScannerCOMPort.Items.Add(s.Replace("COM", ""))
        Next

    End Sub

    Private Sub cmbStaffRFIDCOMPort_DropDown(sender As Object, e As EventArgs) Handles cmbStaffRFIDCOMPort.DropDown

        cmbStaffRFIDCOMPort.Items.Clear()
        For Each s As String In System.IO.Ports.SerialPort.GetPortNames()
            cmbStaffRFIDCOMPort.Items.Add(s.Replace("COM", ""))
        Next

    End Sub

    Private Sub cmbLoggedInLocation_Format(sender As Object, e As ListControlConvertEventArgs) Handles cmbLoggedInLocation.Format
        LoggedInLocation_Combobox_Format(e)
    End Sub

    Private Sub cmbChangeLocation_Format(sender As Object, e As ListControlConvertEventArgs) Handles cmbChangeLocation.Format
        LoggedInLocation_Combobox_Format(e)
    End Sub

    ''' <summary>
    ''' Shared Format logic for both location combos. The location name is looked up by LocationId
    ''' in _locationList, and an id that is not found gives an empty name. For example, a missing
    ''' location with sub-location "Lobby" shows " - Lobby". An item with an empty sub-location
    ''' shows the name alone.
    ''' </summary>
    Private Sub LoggedInLocation_Combobox_Format(e As ListControlConvertEventArgs)
        If e.DesiredType Is GetType(String) Then
            If TypeOf e.ListItem Is ChangeLocationSetting Then
                Dim selectedLocation As ChangeLocationSetting = DirectCast(e.ListItem, ChangeLocationSetting)
                Dim locationName As String = String.Empty
                Dim location = (From loca In _locationList
                               Where loca.LocationID = selectedLocation.LocationId).FirstOrDefault
                If location IsNot Nothing Then
                    locationName = location.LocationName
                End If

                If selectedLocation.SubLocationName = String.Empty Then
                    e.Value = locationName
                Else
                    e.Value = locationName + " - " + selectedLocation.SubLocationName
                End If
            Else
                e.Value = e.ListItem.ToString
            End If
        End If
    End Sub

    ''' <summary>
    ''' Both combos are filled from the same global list.
    ''' </summary>
    Private Sub LoadLoggedInLocation()
        Dim settingList As List(Of ChangeLocationSetting) = _globalSettings.LoggedInLocationList
        cmbLoggedInLocation.Items.Clear()
        For Each item In settingList
            cmbLoggedInLocation.Items.Add(item)
        Next
        ' Only the logged-in combo gets a blank ChangeLocationSetting at index 0, used as an empty
        ' choice. The change-location combo has no such entry.
        cmbLoggedInLocation.Items.Insert(0, New ChangeLocationSetting())

        cmbChangeLocation.Items.Clear()
        For Each item In settingList
            cmbChangeLocation.Items.Add(item)
        Next
    End Sub

    Private Sub radDefaultBadge_Click(sender As Object, e As EventArgs) Handles radDefaultBadge.Click
        Dim radioBtn As RadioButton = CType(sender, RadioButton)
        ' Inverts Checked on each click. Checked stores the current badge's ID as the default, and
        ' unchecked clears it.
        radioBtn.Checked = Not radioBtn.Checked

        If radioBtn.Checked Then
            Dim badge As Badge = GetCurrentBadge()
            ' If no badge is current, the radio stays checked but DefaultBadgeID keeps its
            ' previous value.
            If badge IsNot Nothing Then _localSettings.DefaultBadgeID = badge.ID
        Else
            _localSettings.DefaultBadgeID = String.Empty
        End If
    End Sub

    Private Sub btnRCO_Click(sender As Object, e As EventArgs) Handles btnRCO.Click
        Dim rcoSetting As EditRCOSettingUI = New EditRCOSettingUI
        ' The dialog receives _localSettings directly, and its result is not checked here.
        rcoSetting.ShowDialog(Me, _localSettings)
    End Sub

    Private Sub btnBrowserEmergencyMap_Click(sender As Object, e As EventArgs) Handles btnBrowserEmergencyMap.Click
        Dim Emergency As EditEmergencyMapImage = New EditEmergencyMapImage(_localSettings.EmergencyMapAtKioskSetting.EmergencyMapImageAtKiosk)
        ' The dialog starts from the stored image, and the stored image is replaced only on OK.
        If Emergency.ShowDialog = DialogResult.OK Then
            _localSettings.EmergencyMapAtKioskSetting.EmergencyMapImageAtKiosk = Emergency.EmergencyMapImage
        End If
    End Sub

    Private Sub chkShowEmergencyMapAtKiosk_CheckedChanged(sender As Object, e As EventArgs) Handles chkShowEmergencyMapAtKiosk.CheckedChanged
        btnBrowserEmergencyMap.Enabled = chkShowEmergencyMapAtKiosk.Checked
    End Sub

#If Not MONO Then
    ''' <summary>
    ''' Changes apply only when the dialog returns OK and reports a location change. Global settings
    ''' are then saved and handed to the application singleton.
    ''' </summary>
    Private Sub btnAddLoggedInLocation_Click(sender As Object, e As EventArgs) Handles btnAddLoggedInLocation.Click
        Dim loggedInLocationUI As EditLoggedInLocationUI = New EditLoggedInLocationUI(_globalSettings.LoggedInLocationList, _locationList)
        If loggedInLocationUI.ShowDialog = DialogResult.OK AndAlso loggedInLocationUI._isChangeLocation Then
            _ChnageLocationName = loggedInLocationUI._isChangeLocation
            Dim service As New BsGlobalSettingsSave(_globalSettings)
            service.Execute()
            ManagerApplication.Singleton.SetNewGlobalSettings(_globalSettings)
            ' Both selections are captured before LoadLoggedInLocation, which clears the Items of
            ' both combos. They are restored afterwards by value.
            Dim selectedItem1 As ChangeLocationSetting = CType(cmbLoggedInLocation.SelectedItem, ChangeLocationSetting)
            Dim selectedItem2 As ChangeLocationSetting = CType(cmbChangeLocation.SelectedItem, ChangeLocationSetting)
            LoadLoggedInLocation()
            SetSelectedLoggedInLocation(cmbLoggedInLocation, selectedItem1)
            SetSelectedLoggedInLocation(cmbChangeLocation, selectedItem2)
        End If
    End Sub

    ''' <summary>
    ''' Matches by LocationId and SubLocationName rather than by reference. Nothing passed in clears
    ''' the selection. The loop does not stop at the first match, so if several items match, the
    ''' last one is selected. DirectCast expects every item to be a ChangeLocationSetting, which
    ''' holds for the items added by LoadLoggedInLocation.
    ''' </summary>
    Private Sub SetSelectedLoggedInLocation(cmb As ComboBox, selectedLoggedInLocation As ChangeLocationSetting)
        If selectedLoggedInLocation Is Nothing Then
            cmb.SelectedIndex = -1
            Return
        End If
        For Each current As Object In cmb.Items
            Dim objectValue As Object = current
            Dim setting As ChangeLocationSetting = DirectCast(current, ChangeLocationSetting)
            If setting.LocationId = selectedLoggedInLocation.LocationId AndAlso setting.SubLocationName = selectedLoggedInLocation.SubLocationName Then
                cmb.SelectedItem = objectValue
            End If
        Next
    End Sub
#End If

End Class
