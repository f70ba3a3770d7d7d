' Handles keyboard input, prebooked-visitor selection, periodic timers and on-screen keyboard
' wiring for the visitor check-in form. Key presses stamp the idle timestamp that the clear-form
' timer checks, so the screen resets only after the configured time without input. Choosing a
' prebooked visit first checks its booked time against the configured windows. It then copies the
' booking's details and user-defined field values into the form before resynchronising and locking
' controls. CreateControlEvent walks the control tree so that Enter moves focus and focus changes
' feed _activeControl, which the virtual keyboard handlers share.
Imports SolveZo.BusinessObjects
Imports System.Runtime.InteropServices
Imports SolveZo.Common.CheckInCommand
Imports SolveZo.BusinessServices
Imports Alnovik.ApplicationFramework
Imports Alnovik.BusinessServices
Imports SolveZo.Manager.App
Imports SolveZo.Common

Partial Public Class VisitorBaseUI
    Inherits Form
    Implements ICheckinUI

#Region " Sign in and out key press "

    ''' <summary>
    ''' Every key stroke stamps _lastKeyStroke, which tmrClearForm_Tick compares with the
    ''' clear-screen timeout, so any key press postpones the automatic clear. The emergency key is
    ''' read from global settings and is acted on only when the kiosk setting enables the function.
    ''' </summary>
    Private Sub VisitorBaseUI_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        _lastKeyStroke = DateTime.Now
        'Show the emergency list if the emergency key is pressed
        If _localSettings.ActivateEmergencyListFunctionAtKiosk AndAlso e.KeyCode = GetEmergencyList.GetEmergencyKey(_globalSettings) Then
            ' Both dialog options open the dialog on the key press, and the automatic option sends
            ' and prints without any dialog. A value not listed here falls through with no action.
            Select Case _localSettings.EmergencyListDialog

                Case SolveZoLocalSettings.EmergencyListDialogOptions.ShowDialogAtPressEmergencyKey, SolveZoLocalSettings.EmergencyListDialogOptions.ShowDialogAtStartup
                    Dim emergencyListDialog As New EmergencyListDialog
                    emergencyListDialog.BringToFront()
                    ' User settings are loaded again each time the dialog opens rather than kept
                    ' from an earlier press.
                    Dim userSettings As SolveZoLocalUserSettings = SolveZoLocalUserSettings.Load()
                    emergencyListDialog.ShowDialog(_language, userSettings, _localSettings)


                Case SolveZoLocalSettings.EmergencyListDialogOptions.AutomaticInitiateAtPressEmergencyKey
                    ' Mail, SMS and print run one after another for this kiosk's location, in that
                    ' order.
                    Dim emergencylist As New GetEmergencyList(_localSettings.LocationId)
                    emergencylist.SendEmergencyMail()
                    emergencylist.SendEmergencySMS()
                    emergencylist.PrintEmergencyListDialog()

                Case SolveZoLocalSettings.EmergencyListDialogOptions.None
                    ' No action needed for None
                    Return
            End Select

        End If
        
    End Sub

    ''' <summary>
    ''' Enter is matched as character code 13 against Keys.Enter. The two checks are independent: if
    ''' both buttons are visible and enabled, one Enter runs TryApply and then the pin-code
    ''' pre-registration.
    ''' </summary>
    Private Sub VisitorBaseUI_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        If Asc(e.KeyChar) = Keys.Enter AndAlso btnAccept.Visible AndAlso btnAccept.Enabled Then
            TryApply()
        End If
        If Asc(e.KeyChar) = Keys.Enter AndAlso btnGetPinCode.Visible AndAlso btnGetPinCode.Enabled Then
            ' The flag is set before the call so it is already True while PreRegisterToGetPinCode
            ' runs.
            _PreRegisterVisitor = True
            PreRegisterToGetPinCode()
        End If
    End Sub

#End Region

#Region " PreBooked Visitor Methods "


    ''' <summary>
    ''' The list is rebuilt every time the drop-down opens, before the user can pick an item.
    ''' </summary>
    Private Sub cbPrebookedVisitors_DropDown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbPrebookedVisitors.DropDown
        InitPrebookedVisitors()
    End Sub

    ''' <summary>
    ''' An item that is not a VisitOccassionInfo leaves selectedItem as Nothing. The form is still
    ''' cleared, and SynchControls and TryLockPreBookField still run. Setting SelectedIndex back to
    ''' 0 on a rejected booking raises this event again when the index actually changes, so this
    ''' handler re-enters with the item at index 0.
    ''' </summary>
    Private Sub cbPrebookedVisitors_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbPrebookedVisitors.SelectedIndexChanged
        Dim selectedItem As VisitOccassionInfo = Nothing
        If cbPrebookedVisitors.SelectedItem IsNot Nothing Then
            If TypeOf cbPrebookedVisitors.SelectedItem Is VisitorBaseUI.VisitOccassionInfo Then
                selectedItem = DirectCast(cbPrebookedVisitors.SelectedItem, VisitOccassionInfo)
            End If

            ' The form is cleared before any validation, so a rejected booking still leaves the
            ' fields emptied. The first argument is True only when multi-login is off.
            ClearUI1(Not chkMultiLogin.Checked, False, True)
            ' The language is re-applied to controls 0 through count-1, one for each field
            ' GetAllFields(False) returns, so a control must exist for each of those indices.
            For i As Integer = 0 To _globalSettings.UserDefinedFields.GetAllFields(False).Count - 1
                GetUserFieldControl(i).SetLanguage(_language, _localSettings.LocationId)
            Next

            If selectedItem IsNot Nothing Then

                'Check the prebooked visit time against the allowed login window
                If selectedItem.VisitorPreBookedTime IsNot Nothing AndAlso Not selectedItem.VisitorPreBookedTime.IsNull Then
                    ' An expired validity end rejects the booking before the before-visit and
                    ' after-visit windows are checked.
                    If selectedItem.VisitorvalidToTime.HasValue AndAlso DateTime.Now > selectedItem.VisitorvalidToTime.Value Then
                        Dim dispdialog As New VisitorNotLoggedInUI
                        dispdialog.Show(VisitorApplication.Singleton.Resources.Strings.ScannerApp_ScanCodePrebookValidTimePassedMessage, 5)
                        cbPrebookedVisitors.SelectedIndex = 0
                        Return

                    End If

                    ' The duration is booked time minus now, so it is positive while the visit
                    ' lies ahead. Example: with 1 hour 30 minutes allowed and a 14:00 booking,
                    ' picking at 12:00 gives 2:00, which exceeds 1:30 and is rejected. At 12:45 it
                    ' gives 1:15, which is allowed.
                    Dim duration As TimeSpan = selectedItem.VisitorPreBookedTime.Value.Subtract(DateTime.Now)
                    Dim lvalue = New TimeSpan(VisitorApplication.Singleton.LocalSettings.AllowPrebookVisitorHrs, VisitorApplication.Singleton.LocalSettings.AllowPrebookVisitorMin, 0)

                    ' This check and the after-visit check apply only when
                    ' ActivateControlForPrebookLogin is on; the validity-end check above applies
                    ' regardless.
                    If VisitorApplication.Singleton.LocalSettings.ActivateControlForPrebookLogin AndAlso duration > lvalue Then
                        Dim dispdialog As New VisitorNotLoggedInUI
                        dispdialog.Show(VisitorApplication.Singleton.Resources.Strings.ScannerApp_ScanCodeAllowPrebookTimeMessage, 5)
                        cbPrebookedVisitors.SelectedIndex = 0
                        Return

                    End If
                    '2015-06-12 added to check if the end time after the visit than restrict
                    duration = DateTime.Now.Subtract(selectedItem.VisitorPreBookedTime.Value)
                    ' The duration is now reversed to now minus booked time, which is negative
                    ' before the visit and never exceeds a non-negative window. Example: with 0
                    ' hours 15 minutes allowed, a 14:00 booking picked at 14:20 gives 0:20, which
                    ' exceeds 0:15, so it is rejected and the name box is emptied.
                    lvalue = New TimeSpan(VisitorApplication.Singleton.LocalSettings.AllowPrebookVisitorHrsAfterVisittime, VisitorApplication.Singleton.LocalSettings.AllowPrebookVisitorMinAfterVisittime, 0)
                    If VisitorApplication.Singleton.LocalSettings.ActivateControlForPrebookLogin AndAlso duration > lvalue Then
                        Dim dispdialog As New VisitorNotLoggedInUI
                        dispdialog.Show(VisitorApplication.Singleton.Resources.Strings.ScannerApp_ScanCodeAllowPrebookTimeAfterMettingMessage, 5)
                        txtVisitorName.text = String.Empty
                        cbPrebookedVisitors.SelectedIndex = 0
                        Return

                    End If

                End If


                ' The flag stays True only while the booking values are written to the controls
                ' and is reset after the user fields, so code reading it during those Text
                ' assignments sees True.
                _isSelectedFromPrebookDropdown = True

                txtVisitorName.Text = selectedItem.VisitorFullName
                txtVisitorCompany.Text = selectedItem.VisitorCompany
                udfVisitorCellPhone.Text = selectedItem.VisitorCellPhone
                ' The ID-number field receives the string form of VistorID.
                udfVisitorIDNumber.Text = selectedItem.VistorID.ToString
                udfVisitorTelephone.Text = selectedItem.VisitorPhone
                udfVisitorEmail.Text = selectedItem.VisitorEmail
                udfVisitorDescription.Text = selectedItem.VisitorDescription
                udfVisitorDepartment.Text = selectedItem.VisitorDepartment
                udfVisitorLocation.Text = selectedItem.VisitorLocation
                udfVisitorCitizenship.Text = selectedItem.VisitorCitizenship
                udfVisitorCarRegistrationNo.Text = selectedItem.VisitorCarRegistrationNo

                Dim udfSettings As UserDefinedFieldSettings = _GlobalSettings.UserDefinedFields
                Dim orderedUserFields As List(Of UserDefinedField) = udfSettings.GetAllFields(False)
                Dim udfi As Integer = 0
                ' The configured order decides which control gets which field. udfi advances only
                ' on an active field visible on this computer whose ID matches, ignoring case, so
                ' control N holds the Nth such field in FieldOrderIDList order.
                For Each udfOrdID As String In udfSettings.FieldOrderIDList
                    For Each udf As UserDefinedField In orderedUserFields
                        ' An order entry matches the first active field, visible on this computer,
                        ' whose ID is equal ignoring case. Fields that are inactive or hidden here
                        ' never consume a control index.
                        If udf.Active AndAlso udf.ID.ToLower = udfOrdID.ToLower AndAlso udf.IsVisibleForClient(My.Computer.Name) Then
                            Dim Control As UserDefinedFieldControl = GetUserFieldControl(udfi)
                            ' A control without a Field receives no value but still consumes the
                            ' index, because udfi is advanced below either way.
                            If Control.Field IsNot Nothing Then
                                ' Select Case compares IDs exactly, so only these upper-case IDs
                                ' receive booking values. Any other matched field still takes a
                                ' control and leaves it as cleared.
                                Select Case udf.ID
                                    Case "T1"
                                        Control.Text = selectedItem.udfValuesPrebook.TextValue1
                                    Case "T2"
                                        Control.Text = selectedItem.udfValuesPrebook.TextValue2
                                    Case "T3"
                                        Control.Text = selectedItem.udfValuesPrebook.TextValue3
                                    Case "L1"
                                        If selectedItem.udfValuesPrebook.ListValue1 IsNot Nothing Then
                                            ' The text stored for the list item ID in the current
                                            ' language is preferred. When it is empty, the raw
                                            ' string saved with the booking is shown instead, and
                                            ' a Nothing list value leaves the control as cleared.
                                            If _language.GetElementValue(selectedItem.udfValuesPrebook.ListValue1.ID) = String.Empty Then
                                                Control.Text = selectedItem.udfValuesPrebook.ListValue1String
                                            Else
                                                Control.Text = _language.GetElementValue(selectedItem.udfValuesPrebook.ListValue1.ID)
                                            End If
                                        End If
                                    Case "L2"
                                        If selectedItem.udfValuesPrebook.ListValue2 IsNot Nothing Then
                                            If _language.GetElementValue(selectedItem.udfValuesPrebook.ListValue2.ID) = String.Empty Then
                                                Control.Text = selectedItem.udfValuesPrebook.ListValue2String
                                            Else
                                                Control.Text = _language.GetElementValue(selectedItem.udfValuesPrebook.ListValue2.ID)
                                            End If
                                        End If
                                    Case "L3"
                                        If selectedItem.udfValuesPrebook.ListValue3 IsNot Nothing Then
                                            If _language.GetElementValue(selectedItem.udfValuesPrebook.ListValue3.ID) = String.Empty Then
                                                Control.Text = selectedItem.udfValuesPrebook.ListValue3String
                                            Else
                                                Control.Text = _language.GetElementValue(selectedItem.udfValuesPrebook.ListValue3.ID)
                                            End If
                                        End If

                                End Select
                            End If
                            udfi += 1
                            ' Leaving the inner loop after the first match means each order entry
                            ' fills at most one control. An ID repeated in FieldOrderIDList would
                            ' consume another control for each repeat.
                            Exit For
                        End If
                    Next
                Next

                ' The access-group values are copied only with passage integration on, model 2
                ' selected and HTTP enabled; otherwise the values from any earlier selection stay
                ' as they were.
                If VisitorApplication.Singleton.GlobalSettings.PassageSystemSetting.IsPassageSystemIntegrationOn Then
                    If VisitorApplication.Singleton.GlobalSettings.PassageSystemSetting.PassageSystemModelType = PassageSystemSettings.PassageSystemModelTypes.PassageSystemModel2 AndAlso VisitorApplication.Singleton.GlobalSettings.RcoRCardM5SystemSetting.httpRcoEnable Then
                        _accessgroupvisitorid = selectedItem.AccessGroupVisitorId
                        _accessgroupvisitorname = selectedItem.AccessGroupVisitorName
                    End If
                End If
                _isSelectedFromPrebookDropdown = False

                ' The host name is written after the flag is reset, so code reading the flag sees
                ' False during this assignment.
                txtHostName.Text = selectedItem.HostFullName


            End If

            ' This step and the lock are reached only by bookings that passed the time checks or
            ' by non-booking items, since each rejection returns early.
            SynchControls()

            TryLockPreBookField()

        End If

    End Sub

#End Region


#Region " UI Methods "

    ''' <summary>
    ''' SecondsShouldLogin of zero or less disables the automatic accept. Example: with 10 seconds,
    ''' a badge scanned at 09:00:00 is accepted at the first tick on or after 09:00:10, provided
    ''' every condition below holds.
    ''' </summary>
    Private Sub tmScanAfterLogin_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmScanAfterLogin.Tick
        Dim scanSecondsExcess As Long = _localSettings.SecondsShouldLogin
        If scanSecondsExcess > 0 Then
            If (DateTime.Now - _lastScanBadgeTime).TotalSeconds >= scanSecondsExcess Then
                If _localSettings.IsShouldLogin AndAlso
                    _localSettings.ShouldLog = SolveZoLocalSettings.ShouldLogin.ShouldCheckIn AndAlso
                    _scanBarcodeLogin AndAlso btnAccept.Enabled AndAlso tmScanAfterLogin.Enabled Then
                    ' The timer is disabled and stopped before the click, so a scan leads to one
                    ' automatic accept and later ticks do nothing until something enables the
                    ' timer again.
                    tmScanAfterLogin.Enabled = False
                    tmScanAfterLogin.Stop()
                    btnAccept.Focus()
                    btnAccept_Click(sender, e)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' A timeout of zero or less turns off both the idle clear and the survey close. The idle clear
    ''' waits while the queue-ticket window is showing or a survey is open.
    ''' </summary>
    Private Sub tmrClearForm_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrClearForm.Tick
        Dim clearTimOutSeconds As Long = _globalSettings.VisitorScreen.ClearScreenTimeoutSeconds
        If clearTimOutSeconds > 0 Then
            If (DateTime.Now - _lastKeyStroke).TotalSeconds >= clearTimOutSeconds AndAlso Not _isSurveyVisible Then

                If _VisitQueueTicketUi Is Nothing OrElse (_VisitQueueTicketUi IsNot Nothing AndAlso _VisitQueueTicketUi.Visible = False) Then

                    ClearUI1(True, True, False)

                    'reset focus
                    Dim focusedControl As Control = Me.ActiveControl
                    lblEmergency.Focus()
                    focusedControl.Focus()
                    SetPreBookedToDefault(False)
                    ' Resetting the timestamp makes the next clear wait a full timeout again
                    ' instead of repeating on every tick.
                    _lastKeyStroke = DateTime.Now
                    ClearMultloginOptions()
                    _lastRequest = Nothing
                End If
            End If
            ' An open survey uses its own timestamp and is cancelled and closed after the same
            ' timeout, instead of clearing the form.
            If (DateTime.Now - _lastKeyStrokeSurvey).TotalSeconds >= clearTimOutSeconds AndAlso _isSurveyVisible Then
                _appSurveyUI.DialogResult = DialogResult.Cancel
                _appSurveyUI.Close()
                _lastKeyStrokeSurvey = DateTime.Now
            End If
        End If


        'for cloud only
        Dim syncElapsed As TimeSpan = DateTime.Now - _lastSyncStroke
        ' Cloud status is refreshed only for a positive company ID and at most once every 180
        ' seconds, measured on ticks of this timer, so the real spacing also depends on the timer
        ' interval.
        If VisitorApplication.Singleton.GlobalSettings.CloudCompanySettings.ID > 0 AndAlso syncElapsed.TotalSeconds >= 180 Then
            _lastSyncStroke = DateTime.Now
            UpdateStatusLabels()
        End If


    End Sub


    Private Delegate Sub UpdateStatusLabelsDelegate()
    ''' <summary>
    ''' When called off the UI thread, the method re-invokes itself through the label's Invoke and
    ''' does the work there. A sync status of 1 shows the indicator and starts the blink timer, and
    ''' any other value hides both and stops it.
    ''' </summary>
    Private Sub UpdateStatusLabels()
        If lblSyncStatus.InvokeRequired Then
            Dim d As New UpdateStatusLabelsDelegate(AddressOf UpdateStatusLabels)
            lblSyncStatus.Invoke(d)
        Else
            Dim Service As New ServiceSession()
            Dim cloudsyncstatus As New BsCloudSyncStatus()
            Service.ExecuteDataContextService(cloudsyncstatus)

            If cloudsyncstatus.syncStatus = 1 Then
                tmrRefreshLinks.Start()
                picSyncStatus.Visible = True
                lblSyncStatus.Visible = True
            Else
                tmrRefreshLinks.Stop()
                picSyncStatus.Visible = False
                lblSyncStatus.Visible = False
            End If
        End If

    End Sub
    ''' <summary>
    ''' The tick counter drives the blink: odd counts paint the label white and even counts paint it
    ''' red.
    ''' </summary>
    Dim _synctick As Integer = 0
    Private Sub tmrRefreshLinks_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrRefreshLinks.Tick
        _synctick = _synctick + 1
        If lblSyncStatus.Visible Then
            If _synctick Mod 2 = 1 Then
                lblSyncStatus.ForeColor = Color.White
            Else
                lblSyncStatus.ForeColor = Color.Red
            End If
        Else
            ' The blink timer stops itself once the label is hidden, even if UpdateStatusLabels
            ' did not stop it.
            tmrRefreshLinks.Stop()
        End If
    End Sub

    ''' <summary>
    ''' Resetting the multi-login options only sets _isMailExecute back to True.
    ''' </summary>
    Private Sub ClearMultloginOptions()

        _isMailExecute = True


    End Sub

    Private _initialize As Boolean = True

    ''' <summary>
    ''' Unchecking resets the prebooked selection and the multi-login options. The picture box image
    ''' is swapped on every change to mirror the check state.
    ''' </summary>
    Private Sub chkMultiLogin_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMultiLogin.CheckedChanged
        If Not chkMultiLogin.Checked Then
            SetPreBookedToDefault(False)
            ClearMultloginOptions()
        End If

        If chkMultiLogin.Checked Then
            Me.picChkMultipleLogin.Image = My.Resources.Resources.checkbox_checked
        Else
            Me.picChkMultipleLogin.Image = My.Resources.Resources.checkbox_unchecked
        End If
    End Sub

    ''' <summary>
    ''' Passing True makes the three text boxes read-only; the parameter name does not mean enabled.
    ''' </summary>
    Private Sub ReadOnlyControls(ByVal enable As Boolean)
        txtHostName.ReadOnly = enable
        txtVisitorCompany.ReadOnly = enable
        txtVisitorName.ReadOnly = enable
    End Sub

#End Region

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Enter moves focus to the first empty box among name, company and host. If none is empty, it
    ''' goes to the first user-field control when that control is visible, and to the accept button
    ''' otherwise.
    ''' </summary>
    Private Sub cbPrebookedVisitors_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cbPrebookedVisitors.KeyPress
        If Asc(e.KeyChar) = Keys.Enter Then
            Dim udfctrl As Integer = 0
            Dim udfControl As UserDefinedFieldControl = GetUserFieldControl(udfctrl)
            If txtVisitorName.Text = String.Empty Then
                txtVisitorName.Focus()
            ElseIf txtVisitorCompany.Text = String.Empty Then
                txtVisitorCompany.Focus()
            ElseIf txtHostName.Text = String.Empty Then
                txtHostName.Focus()
            ElseIf udfControl.Visible Then
                udfControl.Focus()
            Else
                btnAccept.Focus()
            End If
        End If
    End Sub

#Region "Keyboard settings section"

    ''' <summary>
    ''' A control with an empty name is skipped along with all its children, because the recursion
    ''' sits inside the name check. Each call adds handlers again, so running this twice on the same
    ''' tree makes every Enter move focus twice.
    ''' </summary>
    Public Sub CreateControlEvent(ByVal parentCtr As Control)

        For Each childCtrl As Control In parentCtr.Controls

            If Not childCtrl.Name = "" Then
                If TypeOf childCtrl Is TextBox OrElse
                            TypeOf childCtrl Is UserDefinedFieldControl OrElse
                            TypeOf childCtrl Is DateTimePicker OrElse TypeOf childCtrl Is ComboBox Then

                    ' Focus handlers are attached only when both the touch keyboard and the
                    ' inbuilt keyboard settings are on at the time of wiring.
                    AddHandler childCtrl.KeyPress, AddressOf SelectNextControl_KeyPress
                    If _localSettings.UseTouchKeybooard AndAlso _localSettings.UseInbuiltKeybooard Then
                        AddHandler childCtrl.GotFocus, AddressOf ActiveControl_GotFocus
                        AddHandler childCtrl.Leave, AddressOf ActiveControl_Leave
                    End If

                End If
                CreateControlEvent(childCtrl)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Enter moves to the next tab-stop control, searching nested containers and wrapping at the
    ''' end. Name, company and host boxes also pass every key press to the title-case helper.
    ''' </summary>
    Private Sub SelectNextControl_KeyPress(sender As Object, e As KeyPressEventArgs)
        Dim ctrltext As Control = CType(sender, Control)
        If Asc(e.KeyChar) = Keys.Enter Then
            SelectNextControl(ctrltext, True, True, True, True)
        End If
        If ctrltext.Name = txtVisitorName.Name Then
            Helper.FirstChartToTitelCase(e, sender)
        End If
        If ctrltext.Name = txtVisitorCompany.Name Then
            Helper.FirstChartToTitelCase(e, sender)
        End If

        If ctrltext.Name = txtHostName.Name Then
            Helper.FirstChartToTitelCase(e, sender)
        End If

    End Sub

    ''' <summary>
    ''' The focused control is kept in _activeControl for the virtual keyboard. A password box
    ''' releases shift so a masked entry is not capitalised, and any other control gets the
    ''' title-case rule instead.
    ''' </summary>
    Private Sub ActiveControl_GotFocus(sender As Object, e As EventArgs)
        'Display in use Virtual Keyboad
        If _localSettings.UseTouchKeybooard AndAlso _localSettings.UseInbuiltKeybooard Then
            _activeControl = sender
            If TypeOf _activeControl Is TextBox AndAlso DirectCast(_activeControl, TextBox).PasswordChar <> ControlChars.NullChar Then
                ' Do not capitalize letter after entering the password char
                ShiftPress(False)
            Else
                FirstChartToTitelCase(sender)
            End If
            If _staffClockPage IsNot Nothing AndAlso _staffClockPage.Visible = True Then
                StaffClockPage_KeyboardShow(True)
            End If

        End If
    End Sub
    ''' <summary>
    ''' The shift state goes to every language keyboard that has been created; keyboards still
    ''' Nothing are skipped.
    ''' </summary>
    Public Sub ShiftPress(ByVal shiftPressed As Boolean)
        'Shift key is pressed
        If Not (_engKeyboard Is Nothing) Then
            _engKeyboard.ShiftPress(shiftPressed)
        End If
        If Not (_sweKeyboard Is Nothing) Then
            _sweKeyboard.ShiftPress(shiftPressed)
        End If
        If Not (_norwayKeyboard Is Nothing) Then
            _norwayKeyboard.ShiftPress(shiftPressed)
        End If
        If Not (_denmarkKeyboard Is Nothing) Then
            _denmarkKeyboard.ShiftPress(shiftPressed)
        End If
        If Not (_germanyKeyboard Is Nothing) Then
            _germanyKeyboard.ShiftPress(shiftPressed)
        End If
        If Not (_austriaKeyboard Is Nothing) Then
            _austriaKeyboard.ShiftPress(shiftPressed)
        End If
        If Not (_polishKeyboard Is Nothing) Then
            _polishKeyboard.ShiftPress(shiftPressed)
        End If
        If Not (_finnishKeyboard Is Nothing) Then
            _finnishKeyboard.ShiftPress(shiftPressed)
        End If
        If Not (_estoniaKeyboard Is Nothing) Then
            _estoniaKeyboard.ShiftPress(shiftPressed)
        End If
        If Not (_latvianKeyboard Is Nothing) Then
            _latvianKeyboard.ShiftPress(shiftPressed)
        End If
        If Not (_italianKeyboard Is Nothing) Then
            _italianKeyboard.ShiftPress(shiftPressed)
        End If
    End Sub

    ''' <summary>
    ''' Only TextBox senders are handled, so combo boxes, date pickers and user-field controls are
    ''' ignored. The box is passed to every language keyboard that exists.
    ''' </summary>
    Public Sub FirstChartToTitelCase(sender As Object)
        Dim _txt As TextBox = Nothing
        If TypeOf sender Is TextBox Then
            _txt = CType(sender, TextBox)
        End If
        If _txt IsNot Nothing Then
            If Not (_engKeyboard Is Nothing) Then
                _engKeyboard.FirstChartToTitelCase(_txt)
            End If
            If Not (_sweKeyboard Is Nothing) Then
                _sweKeyboard.FirstChartToTitelCase(_txt)
            End If
            If Not (_norwayKeyboard Is Nothing) Then
                _norwayKeyboard.FirstChartToTitelCase(_txt)
            End If
            If Not (_denmarkKeyboard Is Nothing) Then
                _denmarkKeyboard.FirstChartToTitelCase(_txt)
            End If
            If Not (_germanyKeyboard Is Nothing) Then
                _germanyKeyboard.FirstChartToTitelCase(_txt)
            End If
            If Not (_austriaKeyboard Is Nothing) Then
                _austriaKeyboard.FirstChartToTitelCase(_txt)
            End If
            If Not (_polishKeyboard Is Nothing) Then
                _polishKeyboard.FirstChartToTitelCase(_txt)
            End If
            If Not (_finnishKeyboard Is Nothing) Then
                _finnishKeyboard.FirstChartToTitelCase(_txt)
            End If
            If Not (_estoniaKeyboard Is Nothing) Then
                _estoniaKeyboard.FirstChartToTitelCase(_txt)
            End If
            If Not (_latvianKeyboard Is Nothing) Then
                _latvianKeyboard.FirstChartToTitelCase(_txt)
            End If
            If Not (_italianKeyboard Is Nothing) Then
                _italianKeyboard.FirstChartToTitelCase(_txt)
            End If
        End If

    End Sub
    ''' <summary>
    ''' The caret position of the control being left is saved in _selectionStartIndex. A combo box
    ''' first has its caret moved to the end of its text, and any exception while reading the
    ''' selection is swallowed, so the previous index remains.
    ''' </summary>
    Private Sub ActiveControl_Leave(sender As Object, e As EventArgs)
        'active leave virtual keyboar
        If _localSettings.UseTouchKeybooard AndAlso _localSettings.UseInbuiltKeybooard Then
            Try
                If TypeOf _activeControl Is TextBox Then
                    _selectionStartIndex = DirectCast(_activeControl, TextBox).SelectionStart
                ElseIf TypeOf _activeControl Is ComboBox Then
                    DirectCast(_activeControl, ComboBox).SelectionStart = _activeControl.Text.Length
                    _selectionStartIndex = DirectCast(_activeControl, ComboBox).SelectionStart
                End If
            Catch ex As Exception
            End Try
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Clicking the background panel runs the focus handling and then the screen-keyboard close
    ''' handler, in that order.
    ''' </summary>
    Private Sub pnlBack_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pnlBack.MouseClick
        HandelControlFocus()
        CloseScreenKeyboard_GotFocus(sender, e)
    End Sub
End Class
