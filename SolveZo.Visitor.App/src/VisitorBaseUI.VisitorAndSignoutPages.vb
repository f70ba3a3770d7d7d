' Switches the kiosk form between its visitor registration page, PIN-code and courier variants of
' it, and the sign-out, staff clock, COVID pass check and other overlay pages, and builds several
' of those overlays. ShowVisitorPage sets the mode flags _couriermodewithpin, _couriermodeonly,
' _visitormodeonly and _isMultiLogin first. SetVisitorLoginPage and SetVisitorLoginPageForPinCode
' then read those flags to decide which buttons and panels appear, so the flags must be set before
' either setter runs. Each Show* method hides the visitor panels through both setters, hides the
' sibling pages and then shows its own page. The Init* methods create a page control, add it
' hidden to pnlBack, size or center it, and wire its close events back to ShowStartPage or
' ShowVisitorPage.
Imports System.Windows.Forms

Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices
Imports SolveZo.Common
Imports Camera_Net
Imports DirectShowLib
Imports ObjectControl
Imports SolveZo.Manager
Imports Alnovik.ApplicationFramework
Imports Alnovik.BusinessServices
Imports Microsoft.Win32
Imports System.Linq
Imports System.Collections.Generic
Imports System.Drawing.Printing
Imports System.Drawing
Imports System.Data
Imports System.Net.Mail
Imports System.Security.Cryptography
Imports System.Data.SqlClient
Imports System.Xml.XPath


Partial Public Class VisitorBaseUI
    Inherits System.Windows.Forms.Form
    Implements CheckInCommand.ICheckinUI

    ''' <summary>
    ''' Builds the visitor page in one of four layouts: PIN-code, courier without PIN, ID-scan PIN
    ''' entry, or the normal visitor form. Only the string "pin" in any letter case selects the
    ''' first two; any other mode, including the default empty string, falls through to the ID-scan
    ''' check and then to the normal form.
    ''' </summary>
    Private Sub ShowVisitorPage(Optional ByVal mode As String = "")
        Dim _UserDefinedFieldSettings As UserDefinedFieldSettings = _globalSettings.UserDefinedFields
        Dim _allFields As List(Of UserDefinedField) = _UserDefinedFieldSettings.GetAllFields(True)
        Dim _FieldID As Integer = 0

        ' Multi-login is offered only when every one of these settings is off and the prebooked
        ' dropdown is hidden. If any one is true, for example ShowExistingPrebookedVisitor, the
        ' flag is False. The PIN and courier branches force it False again.
        _isMultiLogin = _localSettings.HideMultiLogin = False AndAlso _localSettings.ActivateIDScanFunctionAtKiosk = False AndAlso _globalSettings.ShowExistingPrebookedVisitor = False AndAlso _globalSettings.SelectFromPrebookedUsersOnlySuggest = False AndAlso _globalSettings.VisitorWillOnlyBeMatchedWithPrebookedVisitorsNoNewRegistration = False AndAlso Me.cbPrebookedVisitors.Visible = False
        ' All three mode flags are reset on every call, so a flag from the previous layout can't
        ' carry over into the one chosen below.
        _couriermodewithpin = False
        _couriermodeonly = False
        _visitormodeonly = False

        LockAllInputs(True)
        ReadOnlyControls(False)
        ' If Skype calling and its hide control are both on, no layout is built at all; only the
        ' focus step and the time stamp at the end run.
        If _localSettings.ActivateSkypeCall = False OrElse _localSettings.UseHideSkypeCallControl = False Then
            ' PIN layout: mode "pin" plus either the get-PIN module, or both the courier module
            ' and the courier PIN module. For example, mode "PIN" with only the courier and
            ' courier PIN modules on lands here with _couriermodewithpin True.
            If mode.ToLower() = "pin" AndAlso ((_localSettings.ActivateGetPinCodeSecurityModule OrElse (_localSettings.ActivateCourierSecurityModule AndAlso _localSettings.ActivateCourierPinCodeSecurityModule))) Then
                ' The get-PIN module takes precedence: with it on, the page is not in
                ' courier-with-PIN mode even if the courier modules are also on.
                If _localSettings.ActivateGetPinCodeSecurityModule Then
                    _couriermodewithpin = False
                Else
                    _couriermodewithpin = True
                End If
                _IsUdfValidate = True
                _isMultiLogin = False
                ' The logo login screen's default value for field L1 is cleared here, so a later
                ' normal visitor page does not collapse L1 and prefill it with a stale value.
                If Me._LoginWithLogoUi IsNot Nothing AndAlso Me._LoginWithLogoUi._Udfdefaultvalue <> "" Then
                    Me._LoginWithLogoUi._Udfdefaultvalue = ""
                End If
                ClearUI(False, False, False)
                SetLanguage()
                InitFieldsLocation("pin")
                ' The handler is detached while the host text is cleared and the defaults are set,
                ' so txtHostName_TextChanged does not fire for these programmatic changes; it is
                ' attached again once the host is set.
                RemoveHandler txtHostName.TextChanged, AddressOf Me.txtHostName_TextChanged
                Me.txtHostName.Text = String.Empty
                ' With the courier PIN module on, the host field and all six UDF label and value
                ' pairs are hidden and a courier default host is set instead.
                If _localSettings.ActivateCourierPinCodeSecurityModule Then
                    lblHost.Visible = False
                    txtHostName.Visible = False
                    udfValueA.Visible = False
                    lblUdfA.Visible = False
                    udfValueB.Visible = False
                    lblUdfB.Visible = False
                    udfValueC.Visible = False
                    lblUdfC.Visible = False
                    udfValueD.Visible = False
                    lblUdfD.Visible = False
                    udfValueE.Visible = False
                    lblUdfE.Visible = False
                    udfValueF.Visible = False
                    lblUdfF.Visible = False
                    SetDefaultHostCourier()

                End If

                ' This can run after the courier block when both modules are on, in which case
                ' SetDefaultHost is called after SetDefaultHostCourier.
                If _localSettings.ActivateGetPinCodeSecurityModule AndAlso _localSettings.HideHostField Then
                    lblHost.Visible = False
                    txtHostName.Visible = False
                    SetDefaultHost()
                End If
                AddHandler txtHostName.TextChanged, AddressOf Me.txtHostName_TextChanged

                ' The branch condition above already guarantees this argument is True, so the PIN
                ' page is always shown here.
                SetVisitorLoginPageForPinCode((_localSettings.ActivateGetPinCodeSecurityModule) OrElse (_localSettings.ActivateCourierSecurityModule AndAlso _localSettings.ActivateCourierPinCodeSecurityModule))
                ShowLeftIconPanel()

            Else
                ' Courier without PIN: mode "pin", the courier module on and the courier PIN
                ' module off. The get-PIN module must also be off, or the first branch would
                ' already have been taken.
                If mode.ToLower() = "pin" AndAlso (_localSettings.ActivateCourierSecurityModule AndAlso _localSettings.ActivateCourierPinCodeSecurityModule = False) Then
                    _couriermodewithpin = True
                    _couriermodeonly = True
                    _IsUdfValidate = True
                    _isMultiLogin = False
                    If Me._LoginWithLogoUi IsNot Nothing AndAlso Me._LoginWithLogoUi._Udfdefaultvalue <> "" Then
                        Me._LoginWithLogoUi._Udfdefaultvalue = ""
                    End If
                    ClearUI(False, False, False)
                    SetLanguage()
                    InitFieldsLocation("pin")
                    RemoveHandler txtHostName.TextChanged, AddressOf Me.txtHostName_TextChanged
                    Me.txtHostName.Text = String.Empty
                    ' ActivateCourierSecurityModule is always True inside this branch, so this
                    ' block always runs.
                    If _localSettings.ActivateCourierSecurityModule Then
                        lblHost.Visible = False
                        txtHostName.Visible = False
                        udfValueA.Visible = False
                        lblUdfA.Visible = False
                        udfValueB.Visible = False
                        lblUdfB.Visible = False
                        udfValueC.Visible = False
                        lblUdfC.Visible = False
                        udfValueD.Visible = False
                        lblUdfD.Visible = False
                        udfValueE.Visible = False
                        lblUdfE.Visible = False
                        udfValueF.Visible = False
                        lblUdfF.Visible = False
                        SetDefaultHostCourier()
                    End If
                    AddHandler txtHostName.TextChanged, AddressOf Me.txtHostName_TextChanged
                    ' The second operand matches this branch's condition, so the argument is
                    ' always True and the normal login page is shown in courier-only mode.
                    SetVisitorLoginPage(_localSettings.ActivateVisitorLoginFunctionAtKiosk OrElse (_localSettings.ActivateCourierSecurityModule AndAlso _localSettings.ActivateCourierPinCodeSecurityModule = False))
                    ShowLeftIconPanel()
                ElseIf _localSettings.ActivateIDScanFunctionAtKiosk AndAlso _localSettings.ActiveOtherScanIdType AndAlso _globalSettings.BookingIDFormat AndAlso _localSettings.ActiveOtherScanIdTypeValueInt = 5 Then
                    ShowEnterPinCodePage(_localSettings.ActivateIDScanFunctionAtKiosk, True)
                    ShowLeftIconPanel()
                Else
                    ' Default visitor form: UDF validation is on, and visitor-only mode is set.
                    _IsUdfValidate = True
                    _visitormodeonly = True
                    ClearUI(False, False, False)
                    SetLanguage()
                    InitFieldsLocation("")

                    InitUserDefinedFields(mode)
                    Me.txtHostName.Text = String.Empty
                    ' With the host field hidden, the host is filled from the default instead of
                    ' typed in.
                    If _localSettings.HideHostField Then
                        lblHost.Visible = False
                        txtHostName.Visible = False
                        SetDefaultHost()
                    End If

                    ' Controls are filled in FieldOrderIDList order, and only for IDs starting
                    ' with "T" or "L". The ID match ignores case and only active fields visible
                    ' on this computer count, as in InitUserDefinedFields.
                    ' _FieldID advances only on a match, so controls get no gaps. Exit For
                    ' takes the first matching field, and an ID listed twice in the order
                    ' fills two controls.
                    For Each fieldID In _UserDefinedFieldSettings.FieldOrderIDList.Where(Function(a) a.StartsWith("T") OrElse a.StartsWith("L"))
                        For Each udfField In _allFields
                            If udfField.Active AndAlso udfField.ID.ToLower = fieldID.ToLower AndAlso udfField.IsVisibleForClient(My.Computer.Name) Then
                                Dim udfControl = GetUserFieldControl(_FieldID)
                                udfControl.Init(udfField, _localSettings.LocationId)
                                Dim udfControlLabel = GetUserFieldLabel(_FieldID)
                                _FieldID += 1
                                ' When the logo login screen supplies a default for field L1, that
                                ' control and its label are collapsed to zero height and the
                                ' control is hidden. The control still holds the default text and
                                ' is still added to _listOfControl; the label is collapsed but its
                                ' Visible property is not changed.
                                If udfField.ID = "L1" AndAlso (Me._LoginWithLogoUi IsNot Nothing) Then
                                    If Me._LoginWithLogoUi._Udfdefaultvalue <> "" Then
                                        udfControlLabel.AutoSize = False
                                        udfControl.AutoSize = False
                                        udfControl.Height = 0
                                        udfControlLabel.Height = 0
                                        udfControl.Visible = False
                                        udfControl.Text = Me._LoginWithLogoUi._Udfdefaultvalue
                                    End If
                                End If
                                _listOfControl.Add(udfControl)
                                Exit For
                            End If
                        Next
                    Next

                    SetVisitorLoginPage(_localSettings.ActivateVisitorLoginFunctionAtKiosk OrElse (_localSettings.ActivateCourierSecurityModule AndAlso _localSettings.ActivateCourierPinCodeSecurityModule = False))
                    ShowLeftIconPanel()
                    ' The prebooked visitor list is loaded after the page's visibility has been
                    ' set.
                    InitPrebookedVisitors()

                End If
            End If


        End If

        ' Focus goes to the first collected control; if the list is empty, focus is left where it
        ' is.
        If _listOfControl.Count > 0 Then
            _listOfControl(0).Focus()
        End If
        ' Records this page switch as the most recent activity time.
        _lastKeyStroke = DateTime.Now
    End Sub

    ''' <summary>
    ''' Hides both visitor page variants and the staff clock, GDPR and help pages, then asks the
    ''' sign-out page to show itself. If the sign-out page was never created, only the hiding and
    ''' the time stamp happen.
    ''' </summary>
    Private Sub ShowSignoutPage(ByVal isFromStartPage As Boolean)
        SetVisitorLoginPage(False)
        SetVisitorLoginPageForPinCode(False)
        If _staffClockPage IsNot Nothing Then _staffClockPage.Visible = False
        If _mGDPRInfoPage IsNot Nothing Then _mGDPRInfoPage.Visible = False
        If _HelpMessagePage IsNot Nothing Then _HelpMessagePage.Visible = False
        If _signoutPage IsNot Nothing Then
            _signoutPage.ShowMe(_language, isFromStartPage)
        End If
        _lastKeyStroke = DateTime.Now
    End Sub

    ''' <summary>
    ''' Same hiding sequence as the sign-out page, but the Skype panel is shown again afterwards.
    ''' The setters above hide it when passed False, so this assignment must come after them.
    ''' </summary>
    Private Sub ShowStaffPage(ByVal isFromStartPage As Boolean)
        SetVisitorLoginPage(False)
        SetVisitorLoginPageForPinCode(False)
        pnlSkypeCall.Visible = _localSettings.ActivateSkypeCall
        If _signoutPage IsNot Nothing Then _signoutPage.Visible = False
        If _mGDPRInfoPage IsNot Nothing Then _mGDPRInfoPage.Visible = False
        If _HelpMessagePage IsNot Nothing Then _HelpMessagePage.Visible = False
        If _staffClockPage IsNot Nothing Then
            ' The staff clock keyboard is turned off before the page is shown.
            StaffClockPage_KeyboardShow(False)
            _staffClockPage.ShowMe(_language, isFromStartPage)
        End If

        _lastKeyStroke = DateTime.Now
    End Sub

    ''' <summary>
    ''' Shows or hides the normal visitor page controls according to mIsShow and the mode flags.
    ''' Courier-only mode always hides the prebooked dropdown and the checkout button, whatever
    ''' mIsShow is.
    ''' </summary>
    Private Sub SetVisitorLoginPage(ByVal mIsShow As Boolean)            'Show Or hide the Visitor Page
        If _couriermodeonly = True Then
            lblPrebookedVisitors.Visible = False
            cbPrebookedVisitors.Visible = False
        Else
            lblPrebookedVisitors.Visible = mIsShow AndAlso _isShowPrebookDropdown
            cbPrebookedVisitors.Visible = mIsShow AndAlso _isShowPrebookDropdown
        End If
        ' The visitor ID number controls are toggled here only when the field is not placed in
        ' pnlUDFColumn1; otherwise this method leaves their visibility alone. They are also hidden
        ' while the prebooked dropdown is showing.
        If Me.udfVisitorIDNumber.Parent IsNot Me.pnlUDFColumn1 Then
            lblVisitorIDNumber.Visible = mIsShow AndAlso _isShowVisitorIDNumber AndAlso (Not _isShowPrebookDropdown)
            udfVisitorIDNumber.Visible = mIsShow AndAlso _isShowVisitorIDNumber AndAlso (Not _isShowPrebookDropdown)
        End If

        ' The camera panel and its caption appear only when the webcam is used and the centered
        ' photo with retake is off.
        pnlCam.Visible = mIsShow AndAlso _localSettings.UseWebCam AndAlso _localSettings.CenterdPhotoWithRetake = False
        lblCamInfo.Visible = mIsShow AndAlso _localSettings.UseWebCam AndAlso _localSettings.CenterdPhotoWithRetake = False
        pnlUDF.Visible = mIsShow
        pnlMultiLogin.Visible = mIsShow AndAlso _isMultiLogin

        'Multilogin pageset
        If pnlMultiLogin.Visible Then
            picChkMultipleLogin.Visible = True

            If chkMultiLogin.Checked Then
                picChkMultipleLogin.Image = My.Resources.checkbox_checked
            Else
                picChkMultipleLogin.Image = My.Resources.checkbox_unchecked
            End If

            ' Each size widens the panel beyond pnlUDFColumn1 by 480, 390, 300 or 125 and adds 0,
            ' 15, 17 or 12 to its height. The checkbox image is made as wide as the label is high.
            ' It sits 7 below chkMultiLogin, or 17 below at font size 28 and up; for example, a
            ' Top of 40 with font size 30 gives 57. Sizes without a Case keep the panel's current
            ' layout.
            Select Case _localSettings.ControlSizeAtKiosk
                Case SolveZoLocalSettings.ControlSize.S4
                    pnlMultiLogin.Size = New System.Drawing.Size(Me.pnlUDFColumn1.Width + 480, Me.lblVisitorName.ClientSize.Height)
                    picChkMultipleLogin.Width = lblMultiLoginText.Height
                    If _locationVisitorScreenSettings.FontSize >= 28 Then
                        picChkMultipleLogin.Top = chkMultiLogin.Top + 7 + 10
                    Else
                        picChkMultipleLogin.Top = chkMultiLogin.Top + 7
                    End If
                    lblMultiLoginText.Left = picChkMultipleLogin.Width + 2
                Case SolveZoLocalSettings.ControlSize.S3
                    pnlMultiLogin.Size = New System.Drawing.Size(Me.pnlUDFColumn1.Width + 390, Me.lblVisitorName.ClientSize.Height + 15)
                    picChkMultipleLogin.Width = lblMultiLoginText.Height
                    If _locationVisitorScreenSettings.FontSize >= 28 Then
                        picChkMultipleLogin.Top = chkMultiLogin.Top + 7 + 10
                    Else
                        picChkMultipleLogin.Top = chkMultiLogin.Top + 7
                    End If
                    lblMultiLoginText.Left = picChkMultipleLogin.Width + 2
                Case SolveZoLocalSettings.ControlSize.S2
                    pnlMultiLogin.Size = New System.Drawing.Size(Me.pnlUDFColumn1.Width + 300, Me.lblVisitorName.ClientSize.Height + 17)
                    picChkMultipleLogin.Width = lblMultiLoginText.Height
                    If _locationVisitorScreenSettings.FontSize >= 28 Then
                        picChkMultipleLogin.Top = chkMultiLogin.Top + 7 + 10
                    Else
                        picChkMultipleLogin.Top = chkMultiLogin.Top + 7
                    End If
                    lblMultiLoginText.Left = picChkMultipleLogin.Width + 2

                Case SolveZoLocalSettings.ControlSize.S1
                    pnlMultiLogin.Size = New System.Drawing.Size(Me.pnlUDFColumn1.Width + 125, Me.lblVisitorName.ClientSize.Height + 12)
                    picChkMultipleLogin.Width = lblMultiLoginText.Height
                    If _locationVisitorScreenSettings.FontSize >= 28 Then
                        picChkMultipleLogin.Top = chkMultiLogin.Top + 7 + 10
                    Else
                        picChkMultipleLogin.Top = chkMultiLogin.Top + 7
                    End If
                    lblMultiLoginText.Left = picChkMultipleLogin.Width + 2

            End Select
        End If

        pnlMultiLogin.BringToFront()
        picChkMultipleLogin.BringToFront()
        btnAccept.Visible = mIsShow
        ' btnBack is changed only when one of these three settings is on; otherwise it keeps
        ' whatever visibility it had.
        If _localSettings.ActivateStartScreenAtKiosk OrElse _localSettings.ActivateCourierSecurityModule OrElse _localSettings.ActivateGetPinCodeSecurityModule Then btnBack.Visible = mIsShow
        ' The register and get-PIN buttons are always hidden on this page; only
        ' SetVisitorLoginPageForPinCode shows btnGetPinCode.
        btnRegisterVisitor.Visible = False
        btnGetPinCode.Visible = False
        btnClearform.Visible = mIsShow AndAlso _localSettings.ShowClearformBtnAtKiosk
        If _couriermodeonly = True Then
            btnCheckout.Visible = False
        Else
            btnCheckout.Visible = mIsShow AndAlso _localSettings.ActivateManuallySignOutAtKiosk
        End If

        LocationClearLogoutBtn()

        ' Touch keyboard on with the inbuilt keyboard shows the program's own keyboard, with the
        ' numeric layout as default; touch keyboard on without it shows the Microsoft keyboard.
        ' With the touch keyboard off, neither is shown. This step runs for both showing and
        ' hiding.
        If _localSettings.UseTouchKeybooard AndAlso _localSettings.UseInbuiltKeybooard Then
            _isShowDefaultNumericKeyboard = True
            ShowSolvezoKeyboard()
        ElseIf _localSettings.UseTouchKeybooard AndAlso Not _localSettings.UseInbuiltKeybooard Then
            ShowMicrosoftKeyboard()
        End If


        ' The icon strip is visible whenever at least one of the icon panels set below could
        ' appear. It does not depend on mIsShow.
        FlowLayoutPanel1.Visible = _localSettings.ActivateSkypeCall OrElse _localSettings.ActivateStaffModule OrElse
                                   (_localSettings.ActivateQueueModule AndAlso (_localSettings.ActivateSimpleQueueModule OrElse _localSettings.ActivateVisitQueueModule)) OrElse
                                   _isShowFingerprintScannerStatus OrElse
                                   (VisitorApplication.Singleton.GDPRSettings.GDPRActivated AndAlso VisitorApplication.Singleton.GDPRSettings.ShowGDPRButtonAtScreen) OrElse
                                   (_localSettings.EmergencyMapAtKioskSetting.ShowEmergencyMapAtKiosk AndAlso _localSettings.EmergencyMapAtKioskSetting.EmergencyMapImageAtKiosk IsNot Nothing) OrElse _locationVisitorScreenSettings.IsShowHelpMessageAtKiosk

        pnlSkypeCall.Visible = mIsShow AndAlso _localSettings.ActivateSkypeCall

        ' While the start page is visible, the staff, queue and fingerprint icons follow mIsShow.
        ' Otherwise they follow the settings alone, so they stay visible even when the page is
        ' hidden.
        If (_startPage IsNot Nothing) AndAlso _startPage.Visible Then
            pnlStaffLogin.Visible = mIsShow AndAlso _localSettings.ActivateStaffModule AndAlso Not _localSettings.DoNotShowStaffIconAtKiosk
            pnlQueueVisitor.Visible = mIsShow AndAlso (_localSettings.ActivateQueueModule AndAlso (_localSettings.ActivateSimpleQueueModule OrElse _localSettings.ActivateVisitQueueModule))
            pnlFingerPrintScannerInfo.Visible = mIsShow AndAlso _isShowFingerprintScannerStatus
        Else
            pnlStaffLogin.Visible = _localSettings.ActivateStaffModule AndAlso Not _localSettings.DoNotShowStaffIconAtKiosk
            pnlQueueVisitor.Visible = _localSettings.ActivateQueueModule AndAlso (_localSettings.ActivateSimpleQueueModule OrElse _localSettings.ActivateVisitQueueModule)
            pnlFingerPrintScannerInfo.Visible = _isShowFingerprintScannerStatus
        End If
        ' The help, GDPR and emergency map icons follow the settings only, not mIsShow.
        pnlHelpMessage.Visible = _locationVisitorScreenSettings.IsShowHelpMessageAtKiosk
        btnGDPRButton.Visible = (VisitorApplication.Singleton.GDPRSettings.GDPRActivated AndAlso VisitorApplication.Singleton.GDPRSettings.ShowGDPRButtonAtScreen)
        pnlEmergencyExitMap.Visible = (_localSettings.EmergencyMapAtKioskSetting.ShowEmergencyMapAtKiosk AndAlso _localSettings.EmergencyMapAtKioskSetting.EmergencyMapImageAtKiosk IsNot Nothing)
    End Sub

    ''' <summary>
    ''' PIN variant of the visitor page: Accept is always hidden and Get PIN Code takes its place.
    ''' The staff, queue and fingerprint icons follow mIsShow directly. The company text is cleared
    ''' on every call, both when showing and when hiding.
    ''' </summary>
    Private Sub SetVisitorLoginPageForPinCode(ByVal mIsShow As Boolean, Optional ByVal mcourier As Boolean = False)            'Show Or hide the Visitor Page
        pnlCam.Visible = mIsShow AndAlso _localSettings.UseWebCam AndAlso _localSettings.CenterdPhotoWithRetake = False
        lblCamInfo.Visible = mIsShow AndAlso _localSettings.UseWebCam AndAlso _localSettings.CenterdPhotoWithRetake = False
        pnlUDF.Visible = mIsShow
        pnlMultiLogin.Visible = mIsShow AndAlso _isMultiLogin

        btnGetPinCode.Visible = mIsShow
        btnBack.Visible = mIsShow
        btnAccept.Visible = False
        btnClearform.Visible = mIsShow AndAlso _localSettings.ShowClearformBtnAtKiosk
        ' In courier-with-PIN mode the checkout button is hidden even when the page is shown.
        If _couriermodewithpin = True Then
            btnCheckout.Visible = False
        Else
            btnCheckout.Visible = mIsShow AndAlso _localSettings.ActivateManuallySignOutAtKiosk
        End If
        LocationClearLogoutBtn()

        If _localSettings.UseTouchKeybooard AndAlso _localSettings.UseInbuiltKeybooard Then
            _isShowDefaultNumericKeyboard = True
            ShowSolvezoKeyboard()
        ElseIf _localSettings.UseTouchKeybooard AndAlso Not _localSettings.UseInbuiltKeybooard Then
            ShowMicrosoftKeyboard()
        End If

        pnlSkypeCall.Visible = mIsShow AndAlso _localSettings.ActivateSkypeCall
        pnlStaffLogin.Visible = mIsShow AndAlso _localSettings.ActivateStaffModule AndAlso Not _localSettings.DoNotShowStaffIconAtKiosk
        pnlQueueVisitor.Visible = mIsShow AndAlso (_localSettings.ActivateQueueModule AndAlso (_localSettings.ActivateSimpleQueueModule OrElse _localSettings.ActivateVisitQueueModule))
        pnlFingerPrintScannerInfo.Visible = mIsShow AndAlso _isShowFingerprintScannerStatus
        txtVisitorCompany.Text = String.Empty

    End Sub

    ''' <summary>
    ''' Builds the sign-out page only when manual sign-out is enabled; otherwise _signoutPage stays
    ''' Nothing and btnCheckout gets no click handler here. The page is laid over pnlUDF, and its
    ''' two buttons are given btnAccept's size.
    ''' </summary>
    Private Sub InitSignoutPage()
        If _localSettings.ActivateManuallySignOutAtKiosk Then
            Me._signoutPage = New SignoutUI(_globalSettings, _localSettings, _mGDPRSettings)
            Me._signoutPage.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
            Me._signoutPage.BackColor = Color.Transparent
            Me._signoutPage.Visible = False
            Me._signoutPage.Top = 100
            Me.pnlBack.Controls.Add(Me._signoutPage)
            btnCheckout.Visible = True
            btnCheckout.BringToFront()

            Helper.ChangeFontSize(Me._signoutPage, GetWindowsSizeFactor)
            Helper.SetControlSize(Me._signoutPage, GetWindowsSizeFactor)
            Me._signoutPage.btnSignout.Height = btnAccept.Height
            Me._signoutPage.btnNavigateBack.Height = btnAccept.Height
            Me._signoutPage.btnSignout.Width = btnAccept.Width
            Me._signoutPage.btnNavigateBack.Width = btnAccept.Width

            Me._signoutPage.txtVisitorName.Top = Me._signoutPage.lblVisitorName.Bottom + 30
            Me._signoutPage.txtVisitorName.Width = txtVisitorName.Width
            Me._signoutPage.txtVisitorName.Left = Me._signoutPage.lblVisitorName.Left

            ' The sign-out button sits flush with the page bottom. For example, a page height of
            ' 600 and a button height of 80 give Top 520.
            Me._signoutPage.btnSignout.Top = Me._signoutPage.Height - Me._signoutPage.btnSignout.Height
            Me._signoutPage.btnNavigateBack.Top = Me._signoutPage.btnSignout.Top
            ' The back button goes to the right of the sign-out button with a 10-pixel gap. For
            ' example, with a page Left of 0 and a button width of 200, its Left is 210.
            Me._signoutPage.btnNavigateBack.Left = Me._signoutPage.Left + Me._signoutPage.btnSignout.Width + 10

            Me._signoutPage.Location = Me.pnlUDF.Location

            ' At size S1 the page is shortened by 80 after its buttons are placed; their Bottom
            ' anchor moves the buttons up with it.
            If _localSettings.ControlSizeAtKiosk = SolveZoLocalSettings.ControlSize.S1 Then
                Me._signoutPage.Height -= 80
            End If

            CreateControlEvent(Me._signoutPage)
            ' The close event routes back through SignoutUIClosed, which decides between the start
            ' page and the visitor page.
            AddHandler Me._signoutPage.SignoutUIClosed, AddressOf Me.SignoutUIClosed
            AddHandler Me.btnCheckout.Click, AddressOf Me.btnCheckout_Click
        End If

    End Sub

    ''' <summary>
    ''' Returns to the start page when sign-out was opened from it, or when the get-PIN or courier
    ''' module is on. Otherwise it rebuilds the normal visitor page with the default mode.
    ''' </summary>
    Private Sub SignoutUIClosed(ByVal isFromStartPage As Boolean)
        If isFromStartPage OrElse _localSettings.ActivateGetPinCodeSecurityModule OrElse _localSettings.ActivateCourierSecurityModule Then
            ShowStartPage(True)
        Else
            ShowVisitorPage()
        End If
    End Sub

    Private Sub btnCheckout_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' A version check runs before the sign-out page is shown. False tells the page it was not
        ' opened from the start page.
        VisitorApplication.Singleton.AutoPreventSolveZoUpdate.CheckVersion()
        ShowSignoutPage(False)
    End Sub

#Region "ClosePassword"
    ''' <summary>
    ''' The password page spans the full client width. When the English keyboard exists, its height
    ''' stops above that keyboard and its bottom offset; otherwise it keeps its own height.
    ''' </summary>
    Private Sub InitClosePasswordPage()
        _closePasswordPage = New ClosePasswordUI()
        Me.pnlBack.Controls.Add(_closePasswordPage)
        _closePasswordPage.Width = Me.ClientSize.Width
        If _engKeyboard IsNot Nothing Then
            _closePasswordPage.Height = Me.ClientSize.Height - _closePasswordPage.Top - _engKeyboard.Height - _localSettings.KeyboardBottomLocationY
        End If
        _closePasswordPage.Visible = False
        CreateControlEvent(_closePasswordPage)
        AddHandler _closePasswordPage.ClosePasswordValidated, AddressOf ClosePasswordValidated
    End Sub

    Private Sub ClosePasswordValidated(ByVal passedPassword As String)
        ' Equals is an ordinal, case-sensitive comparison, so "Abc" does not match "abc". A wrong
        ' password does nothing, and a Nothing argument throws. PasswordValidated is set before
        ' TryClose runs.
        If passedPassword.Equals(_globalSettings.VisitorScreen.ClosePassword) Then
            _closePasswordPage.PasswordValidated = True
            TryClose()
        End If
    End Sub
#End Region


#Region "CovidPassCheck"
    Private Sub InitCovidPassCheck()

        ' The page is stretched with the form through all four anchors and is centered once, at
        ' creation.
        Me._CovidPassCheck = New CovidPassCheckUI(_localSettings, _locationVisitorScreenSettings, GetWindowsSizeFactor)
        Me._CovidPassCheck.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        Me._CovidPassCheck.BackColor = Color.Transparent
        Me._CovidPassCheck.Visible = False
        Me.pnlBack.Controls.Add(Me._CovidPassCheck)
        Helper.CenterInForm(Me._CovidPassCheck, Me.ClientSize)
        CreateControlEvent(Me._CovidPassCheck)
        AddHandler Me._CovidPassCheck.CloseCovidPassCheck, AddressOf Me.CloseCovidPassCheck
        AddHandler Me._CovidPassCheck.ApplyCovidPassCheckData, AddressOf Me.ApplyCovidPassCheckData
    End Sub

    ''' <summary>
    ''' Cancelling the pass check always returns to the start page.
    ''' </summary>
    Public Sub CloseCovidPassCheck()
        ShowStartPage(True)
    End Sub

    ''' <summary>
    ''' The normal visitor page is rebuilt first, and only then is the name from the pass written
    ''' into it, as given name, a space, and last name. With no pass data the name is skipped, but
    ''' focus still moves to the next empty control and the controls are synchronized.
    ''' </summary>
    Public Sub ApplyCovidPassCheckData(CovidPassCheck As CovidPassCheckSetting)
        ShowVisitorPage()

        If CovidPassCheck IsNot Nothing Then
            txtVisitorName.Text = CovidPassCheck.givenName & " " & CovidPassCheck.lastName
        End If

        SelectNextEmptyControl()
        SynchControls()
    End Sub

    ''' <summary>
    ''' Hides every other page and both visitor page variants before showing the pass check. With
    ''' the inbuilt touch keyboard on, all twelve keyboard fields are accessed without a Nothing
    ''' check, so each must already exist.
    ''' </summary>
    Public Sub ShowCovidPassCheckPage()
        SetVisitorLoginPage(False)
        SetVisitorLoginPageForPinCode(False)
        If _staffClockPage IsNot Nothing Then _staffClockPage.Visible = False
        If _mGDPRInfoPage IsNot Nothing Then _mGDPRInfoPage.Visible = False
        If _HelpMessagePage IsNot Nothing Then _HelpMessagePage.Visible = False
        If _signoutPage IsNot Nothing Then _signoutPage.Visible = False
        If _CovidPassCheck IsNot Nothing Then
            _CovidPassCheck.ShowMe(_language, True)
        End If

        If _localSettings.UseTouchKeybooard AndAlso _localSettings.UseInbuiltKeybooard Then
            _sweKeyboard.Visible = False
            _engKeyboard.Visible = False
            _norwayKeyboard.Visible = False
            _denmarkKeyboard.Visible = False
            _germanyKeyboard.Visible = False
            _austriaKeyboard.Visible = False
            _polishKeyboard.Visible = False
            _finnishKeyboard.Visible = False
            _estoniaKeyboard.Visible = False
            _latvianKeyboard.Visible = False
            _italianKeyboard.Visible = False
            _numKeyboard.Visible = False
        End If


        _lastKeyStroke = DateTime.Now
    End Sub
#End Region

#Region "VisitQueueTicket"
    Private Sub InitVisitQueueTicketUi()

        ' The ticket view gets the clear-screen timeout from the global visitor screen settings.
        ' With no anchors it keeps the position it is centered to.
        Me._VisitQueueTicketUi = New WebVisitQueueTicketUI(_localSettings, _locationVisitorScreenSettings, _globalSettings.VisitorScreen.ClearScreenTimeoutSeconds)
        Me._VisitQueueTicketUi.Anchor = AnchorStyles.None
        Me._VisitQueueTicketUi.BackColor = Color.Transparent
        Me._VisitQueueTicketUi.Visible = False
        Me.pnlBack.Controls.Add(Me._VisitQueueTicketUi)
        ' InitUI runs before centering, so the centering uses the control's size after InitUI.
        Me._VisitQueueTicketUi.InitUI()
        Helper.CenterInForm(Me._VisitQueueTicketUi, Me.ClientSize)

        AddHandler Me._VisitQueueTicketUi.CloseVisitQueueTicket, AddressOf Me.CloseVisitQueueTicket
    End Sub
#End Region

#Region "WebBrowser"
    ''' <summary>
    ''' The web browser page is built only when the website kiosk is enabled; otherwise
    ''' _WebBrowserUi is not set here. Its ShowStartPage event always returns the form to the start
    ''' page.
    ''' </summary>
    Private Sub InitWebBrowserUi()
        If _localSettings.ActivateWebSiteKiosk Then
            Me._WebBrowserUi = New WebBrowserUI(_localSettings, _locationVisitorScreenSettings, _globalSettings.VisitorScreen.ClearScreenTimeoutSeconds)
            Me._WebBrowserUi.Anchor = AnchorStyles.None
            Me._WebBrowserUi.BackColor = Color.Transparent
            Me._WebBrowserUi.Visible = False
            Me.pnlBack.Controls.Add(Me._WebBrowserUi)
            Me._WebBrowserUi.InitUI()
            Helper.CenterInForm(Me._WebBrowserUi, Me.ClientSize)

            AddHandler Me._WebBrowserUi.ShowStartPage, Sub()
                                                           ShowStartPage(True)
                                                       End Sub
        End If
    End Sub
#End Region

End Class
