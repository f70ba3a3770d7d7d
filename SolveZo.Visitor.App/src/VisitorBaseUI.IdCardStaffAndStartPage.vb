' Handles scanned ID cards on the visitor kiosk form and switches between the form's pages and
' on-screen keyboards. ApplyIDCardNumber rejects a repeat scan of the same number, looks up the
' visitor, checks the prebooked time window and then either fills the form from the record or
' clears it. For booking-ID scans it goes on to apply the sign-in and starts a background cache
' update. The staff clock page and start page are built once by InitStaffLogon and InitStartPage,
' which add them hidden to pnlBack and wire their events, so those must run before
' StaffClockPage_KeyboardShow or ShowStartPage can use them. The keyboard handlers share the
' keyboard fields and _isShowDefaultNumericKeyboard.
Imports System.Threading
Imports System.Management

Imports System.Drawing.Printing
Imports System.Security.Cryptography
Imports System.Net.Mail
Imports SolveZo.Common

Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices
Imports SolveZo.AccessControlSystem.BusinessServices

Imports SolveZo.Common.CheckInCommand
Imports Alnovik.BusinessServices

Partial Public Class VisitorBaseUI
    Inherits System.Windows.Forms.Form

#Region " Private methods "
    ''' <summary>
    ''' Looks up the visitor for a scanned ID number and card type, then either fills the form from
    ''' that record or clears it. Unless the scan is rejected early, it finishes by setting panel
    ''' visibility and focus, and for booking-ID scans it can sign the visitor in straight away.
    ''' </summary>
    Private Sub ApplyIDCardNumber(ByVal idCardNumber As String, Optional ByVal idCardType As Integer = 0)

        ' Repeat-scan guard: the same number scanned again within 10 seconds is rejected. For
        ' example, a scan at 12:00:00 and a second at 12:00:07 give 7 s, which is under 10, so the
        ' second is refused. A rejected scan does not update _lastScanIDTime, so the window still
        ' counts from the last accepted scan.
        Dim timeInterVal As TimeSpan = DateTime.Now - _lastScanIDTime
        If _lastScanID = idCardNumber AndAlso timeInterVal.TotalSeconds < 10 Then
            Dim VisitorNotLoggedInUI As New VisitorNotLoggedInUI
            VisitorNotLoggedInUI.Show(VisitorApplication.Singleton.Resources.Strings.ScannerApp_ScanCodeSignInWaitTimeMessage, 5)
            udfVisitorIDNumber.Text = String.Empty
            Return
        End If
        ' Recorded before the lookup, so a scan that finds no visitor still counts toward the
        ' repeat guard.
        _lastScanID = idCardNumber
        _lastScanIDTime = DateTime.Now
        Dim visitorHost As VisitorHost = GetVisitorHost(idCardNumber, idCardType)

        udfVisitorIDNumber.Enabled = (Not visitorHost Is Nothing)
        If Not visitorHost Is Nothing Then
            ' Time-window checks run only for records that have a prebooked time, and only when ID
            ' scans are limited to already prebooked visitors.
            If (Not visitorHost.PrebookedTime Is Nothing AndAlso Not visitorHost.PrebookedTime.IsNull) AndAlso _localSettings.IDNumberScanOnlyAllowAlreadyPrebookedVisitors Then
                ' A record whose ValidToTime has passed is refused outright, before the prebook
                ' window is checked.
                If visitorHost.ValidToTime.HasValue AndAlso DateTime.Now > visitorHost.ValidToTime.Value Then
                    Dim VisitorNotLoggedInUI As New VisitorNotLoggedInUI
                    VisitorNotLoggedInUI.Show(VisitorApplication.Singleton.Resources.Strings.ScannerApp_ScanCodePrebookValidTimePassedMessage, 5)
                    'reset visitorname field here
                    txtVisitorName.Text = String.Empty
                    Return
                End If

                ' prebookTime is prebooked time minus now, so it is positive when the visitor is
                ' early. Example: prebooked at 14:00, scanned at 12:30, allowance 1 h 0 min: 1:30
                ' > 1:00, so the scan is refused as too early.
                Dim prebookTime As TimeSpan
                Dim allowLogintime As TimeSpan
                prebookTime = visitorHost.PrebookedTime.Value.Subtract(DateTime.Now)
                allowLogintime = New TimeSpan(VisitorApplication.Singleton.LocalSettings.AllowPrebookVisitorHrs, VisitorApplication.Singleton.LocalSettings.AllowPrebookVisitorMin, 0)
                'Before visitortime message
                If VisitorApplication.Singleton.LocalSettings.ActivateControlForPrebookLogin AndAlso prebookTime > allowLogintime Then
                    Dim VisitorNotLoggedInUI As New VisitorNotLoggedInUI
                    VisitorNotLoggedInUI.Show(VisitorApplication.Singleton.Resources.Strings.ScannerApp_ScanCodeAllowPrebookTimeMessage, 5)
                    udfVisitorIDNumber.Text = String.Empty
                    Return
                Else
                    ' Now reversed, positive when the visitor is late. Example: prebooked at
                    ' 14:00, scanned at 14:45, allowance after visit time 0 h 30 min: 0:45 > 0:30,
                    ' so the scan is refused as too late. An early visitor gets a negative value
                    ' here and passes.
                    prebookTime = DateTime.Now.Subtract(visitorHost.PrebookedTime.Value)
                    allowLogintime = New TimeSpan(VisitorApplication.Singleton.LocalSettings.AllowPrebookVisitorHrsAfterVisittime, VisitorApplication.Singleton.LocalSettings.AllowPrebookVisitorMinAfterVisittime, 0)
                    'After visittime message
                    If VisitorApplication.Singleton.LocalSettings.ActivateControlForPrebookLogin AndAlso prebookTime > allowLogintime Then
                        Dim VisitorNotLoggedInUI As New VisitorNotLoggedInUI
                        VisitorNotLoggedInUI.Show(VisitorApplication.Singleton.Resources.Strings.ScannerApp_ScanCodeAllowPrebookTimeAfterMettingMessage, 5)
                        txtVisitorName.Text = String.Empty
                        Return
                    End If
                End If
            End If

            ' udfValue_TextChanged is detached from every field filled below, so loading the
            ' record does not run it once per field. It is re-attached in the same order after
            ' filling.
            RemoveHandler udfValueA.TextChanged, AddressOf udfValue_TextChanged
            RemoveHandler udfValueB.TextChanged, AddressOf udfValue_TextChanged
            RemoveHandler udfValueC.TextChanged, AddressOf udfValue_TextChanged
            RemoveHandler udfValueD.TextChanged, AddressOf udfValue_TextChanged
            RemoveHandler udfValueE.TextChanged, AddressOf udfValue_TextChanged
            RemoveHandler udfValueF.TextChanged, AddressOf udfValue_TextChanged
            RemoveHandler udfVisitorTelephone.TextChanged, AddressOf udfValue_TextChanged
            RemoveHandler udfVisitorCellPhone.TextChanged, AddressOf udfValue_TextChanged
            RemoveHandler udfVisitorEmail.TextChanged, AddressOf udfValue_TextChanged
            RemoveHandler udfVisitorDescription.TextChanged, AddressOf udfValue_TextChanged
            RemoveHandler udfVisitorDepartment.TextChanged, AddressOf udfValue_TextChanged
            RemoveHandler udfVisitorLocation.TextChanged, AddressOf udfValue_TextChanged
            RemoveHandler udfVisitorIDNumber.TextChanged, AddressOf udfValue_TextChanged
            RemoveHandler udfVisitorCitizenship.TextChanged, AddressOf udfValue_TextChanged
            RemoveHandler udfVisitorCarRegistrationNo.TextChanged, AddressOf udfValue_TextChanged

            txtVisitorName.Text = visitorHost.VisitorFullName
            txtVisitorCompany.Text = visitorHost.Company
            udfVisitorTelephone.Text = visitorHost.Phone
            udfVisitorCellPhone.Text = visitorHost.Cellphone
            udfVisitorEmail.Text = visitorHost.Email
            udfVisitorDescription.Text = visitorHost.Description
            udfVisitorDepartment.Text = visitorHost.Department
            udfVisitorLocation.Text = visitorHost.Location
            udfVisitorCitizenship.Text = visitorHost.Citizenship
            udfVisitorCarRegistrationNo.Text = visitorHost.CarRegistrationNo
            udfVisitorIDNumber.Enabled = False
            ' User-defined fields are filled from the visit occasion only when kiosk ID scanning
            ' and the other scan ID type are both active, with a nonzero type value.
            If _localSettings.ActivateIDScanFunctionAtKiosk Then
                If _localSettings.ActiveOtherScanIdType AndAlso _localSettings.ActiveOtherScanIdTypeValueInt <> 0 Then
                    FillUDF(visitorHost.VisitOccassionID)
                End If
            End If

            ' The host name handler is detached around this assignment in the same way, so setting
            ' the host from the record does not run txtHostName_TextChanged.
            RemoveHandler txtHostName.TextChanged, AddressOf txtHostName_TextChanged
            txtHostName.Text = visitorHost.HostName
            AddHandler txtHostName.TextChanged, AddressOf txtHostName_TextChanged

            AddHandler udfValueA.TextChanged, AddressOf udfValue_TextChanged
            AddHandler udfValueB.TextChanged, AddressOf udfValue_TextChanged
            AddHandler udfValueC.TextChanged, AddressOf udfValue_TextChanged
            AddHandler udfValueD.TextChanged, AddressOf udfValue_TextChanged
            AddHandler udfValueE.TextChanged, AddressOf udfValue_TextChanged
            AddHandler udfValueF.TextChanged, AddressOf udfValue_TextChanged
            AddHandler udfVisitorTelephone.TextChanged, AddressOf udfValue_TextChanged
            AddHandler udfVisitorCellPhone.TextChanged, AddressOf udfValue_TextChanged
            AddHandler udfVisitorEmail.TextChanged, AddressOf udfValue_TextChanged
            AddHandler udfVisitorDescription.TextChanged, AddressOf udfValue_TextChanged
            AddHandler udfVisitorDepartment.TextChanged, AddressOf udfValue_TextChanged
            AddHandler udfVisitorLocation.TextChanged, AddressOf udfValue_TextChanged
            AddHandler udfVisitorIDNumber.TextChanged, AddressOf udfValue_TextChanged
            AddHandler udfVisitorCitizenship.TextChanged, AddressOf udfValue_TextChanged
            AddHandler udfVisitorCarRegistrationNo.TextChanged, AddressOf udfValue_TextChanged

            ' Runs after all handlers are re-attached, so any text it changes goes through the
            ' normal handlers.
            LoadVisitorInfoByVisitorHost(visitorHost)
        Else
            'Check if IDCard has Not been found and then No 
            If _localSettings.ActivateIDScanFunctionAtKiosk AndAlso Not _localSettings.IDNumberScanOnlyAllowAlreadyPrebookedVisitors AndAlso _localSettings.ActiveOtherScanIdType AndAlso udfVisitorIDNumber.Text.Trim <> String.Empty AndAlso _localSettings.ActiveOtherScanIdTypeValueInt = 3 Then
                lblNoMatchFound.Visible = True
                btnRegisterVisitor.Visible = True
            Else
                lblNoMatchFound.Visible = False
                btnRegisterVisitor.Visible = False
            End If
            txtVisitorName.Text = String.Empty
            txtVisitorCompany.Text = String.Empty

            udfVisitorTelephone.Text = String.Empty
            udfVisitorCellPhone.Text = String.Empty
            udfVisitorEmail.Text = String.Empty
            udfVisitorDescription.Text = String.Empty
            udfVisitorDepartment.Text = String.Empty
            udfVisitorLocation.Text = String.Empty
            udfVisitorCitizenship.Text = String.Empty
            udfVisitorCarRegistrationNo.Text = String.Empty
            ' The host name is kept when the host field is hidden, when the courier module is on,
            ' or when a user-defined field supplies a default host.
            If (Not _localSettings.HideHostField AndAlso Not _localSettings.ActivateCourierSecurityModule) And Not _IsUDFDefaultHost Then
                RemoveHandler txtHostName.TextChanged, AddressOf txtHostName_TextChanged
                txtHostName.Text = String.Empty
                AddHandler txtHostName.TextChanged, AddressOf txtHostName_TextChanged
            End If
            udfVisitorIDNumber.Enabled = True
        End If

        ' Show invalid scan message instead of not logged in, when no valid record was found.
        If visitorHost Is Nothing AndAlso _localSettings.ActivateIDScanFunctionAtKiosk AndAlso _localSettings.IDNumberScanOnlyAllowAlreadyPrebookedVisitors Then
            Dim mVisitorNotAllowedUI As New VisitorNotAllowedUI()
            mVisitorNotAllowedUI.Show(_language.GetElementValue("VisitorIDNumberNotFound"), 2, VisitorNotAllowedUI.IconTypes.StopHand)
            udfVisitorIDNumber.Select()
            Return
        End If

        ' The panel is opened only if it is still hidden. Booking-ID scans (type 5) never open it.
        ' A type-3 scan with no match hides the back button instead of opening the panel.
        If Not pnlUDFColumn1.Visible Then
            btnCheckout.Visible = False
            btnBack.Visible = True
            If _localSettings.ActivateStartScreenAtKiosk Then
                btnBack.Visible = True
            End If

            'Do not show pnlUDFColumn1 if its a booking Id
            If Not (_globalSettings.BookingIDFormat AndAlso _localSettings.ActivateIDScanFunctionAtKiosk AndAlso (idCardType = 5)) Then
                If (visitorHost Is Nothing AndAlso _localSettings.ActivateIDScanFunctionAtKiosk AndAlso idCardType = 3) Then
                    btnBack.Visible = False
                Else
                    pnlUDFColumn1.Visible = True
                End If
            End If

        End If
        ' Runs after panel visibility is settled, so the next empty control is chosen among the
        ' controls that are now shown.
        SelectNextEmptyControl()
        lblVisitorIDNumber.Text = _language.GetElementValue("VisitorIDNumber")
        SynchControls()

        ' Booking-ID scans hide the panel again. If a visitor was found and Accept is enabled, the
        ' sign-in is applied at once. btnAccept.Enabled is read only after SynchControls has run.
        If _globalSettings.BookingIDFormat AndAlso _localSettings.ActivateIDScanFunctionAtKiosk AndAlso (idCardType = 5) Then
            pnlUDFColumn1.Visible = False
            If Not visitorHost Is Nothing AndAlso btnAccept.Enabled Then
                btnAccept.Focus()
                btnAccept.Select()
                VisitorApplication.Singleton.AutoPreventSolveZoUpdate.CheckVersion()
                TryApply()

                ' The cache update runs on a background thread so the form is not blocked.
                ' IsBackground keeps the thread from holding the process open at exit.
                threadVisitorCacheListUpdate = New Thread(AddressOf UpdateVisitorCacheList)
                threadVisitorCacheListUpdate.IsBackground = True
                threadVisitorCacheListUpdate.Start()
            End If
        End If


    End Sub
#End Region
#Region "Private Methods"
    ''' <summary>
    ''' Clicking the picture toggles the multi-login checkbox, so the image works as a larger hit
    ''' area.
    ''' </summary>
    Private Sub picChkMultipleLogin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picChkMultipleLogin.Click
        chkMultiLogin.Checked = Not chkMultiLogin.Checked
    End Sub

    ''' <summary>
    ''' Empties the form, clears any default pre-booking and then reapplies the current language to
    ''' each user-defined field control. Exceptions are caught and dropped, so the click handler
    ''' never throws.
    ''' </summary>
    Private Sub btnClearform_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearform.Click
        Try
            ClearUI1(False, False, False)
            'For Global setting  "Set pre-booked visitors as default host" must be clear the pre-booking when the form is empty.
            SetPreBookedToDefault(False)
            ' Indexes run from 0 to one less than the count from GetAllFields(False); with no
            ' fields the loop body never runs.
            For i As Integer = 0 To _globalSettings.UserDefinedFields.GetAllFields(False).Count - 1
                GetUserFieldControl(i).SetLanguage(_language, _localSettings.LocationId)
            Next
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Shared handler for every on-screen keyboard's ChangeKeyboard event. It first returns focus
    ''' to the last active control. It then shows the numeric pad with a localized delete label and
    ''' hides all language keyboards, or hides the numeric pad and calls ShowSolvezoKeyboard.
    ''' </summary>
    Private Sub Keyboard_ChangeKeyboard(ByVal mKeyboardType As TouchKeyboard.KeyboardTypes) Handles _engKeyboard.ChangeKeyboard, _sweKeyboard.ChangeKeyboard, _numKeyboard.ChangeKeyboard, _norwayKeyboard.ChangeKeyboard, _denmarkKeyboard.ChangeKeyboard, _germanyKeyboard.ChangeKeyboard, _austriaKeyboard.ChangeKeyboard, _polishKeyboard.ChangeKeyboard, _finnishKeyboard.ChangeKeyboard, _estoniaKeyboard.ChangeKeyboard, _latvianKeyboard.ChangeKeyboard, _italianKeyboard.ChangeKeyboard
        If _activeControl Is Nothing Then
        Else
            _activeControl.Select()
        End If


        If mKeyboardType = TouchKeyboard.KeyboardTypes.Numeric Then
            ' The language code is lowercased before matching, while StaffClockPage_KeyboardShow
            ' matches it as-is. A code outside the listed cases leaves the backspace label
            ' unchanged.
            Dim mkKeyboard As String = _language.GetElementValue("Code").ToLower()
            Select Case mkKeyboard
                Case "eng"
                    _numKeyboard.BackspaceKey.Text = "Delete"
                Case "swe"
                    _numKeyboard.BackspaceKey.Text = "Radera"
                Case "no"
                    _numKeyboard.BackspaceKey.Text = "Slett"
                Case "den"
                    _numKeyboard.BackspaceKey.Text = "Slet"
                Case "ger"
                    _numKeyboard.BackspaceKey.Text = "Löschen"
                Case "aus"
                    _numKeyboard.BackspaceKey.Text = "Löschen"
                Case "pol"
                    _numKeyboard.BackspaceKey.Text = "Kasować"
                Case "fin"
                    _numKeyboard.BackspaceKey.Text = "Poistaa"
                Case "lat"
                    _numKeyboard.BackspaceKey.Text = "Dzēst"
                Case "est"
                    _numKeyboard.BackspaceKey.Text = "Eemalda"
                Case "itl"
                    _numKeyboard.BackspaceKey.Text = "Elimina"
            End Select
            _numKeyboard.Visible = True
            _numKeyboard.BringToFront()
            _engKeyboard.Visible = False
            _sweKeyboard.Visible = False
            _norwayKeyboard.Visible = False
            _denmarkKeyboard.Visible = False
            _germanyKeyboard.Visible = False
            _austriaKeyboard.Visible = False
            _polishKeyboard.Visible = False
            _finnishKeyboard.Visible = False
            _estoniaKeyboard.Visible = False
            _latvianKeyboard.Visible = False
            _italianKeyboard.Visible = False
            ' Records that the numeric pad is the keyboard currently shown; the other branch
            ' resets it to False.
            _isShowDefaultNumericKeyboard = True
        Else
            _numKeyboard.Visible = False
            _isShowDefaultNumericKeyboard = False
            ShowSolvezoKeyboard()
        End If
    End Sub

#End Region ' Private methods
#Region "EmergencyExitMap "
    ''' <summary>
    ''' The map panel is only ever made visible here, and only when the setting is on and a map
    ''' image exists.
    ''' </summary>
    Private Sub InitEmergencyExitMap()
        If _localSettings.EmergencyMapAtKioskSetting.ShowEmergencyMapAtKiosk AndAlso Not _localSettings.EmergencyMapAtKioskSetting.EmergencyMapImageAtKiosk Is Nothing Then
            pnlEmergencyExitMap.Visible = True
        End If
    End Sub
    ''' <summary>
    ''' Opens the map image in a maximized modal dialog. Using disposes the dialog once it closes.
    ''' </summary>
    Private Sub pbEmergencyExitMap_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblEmergencyExitMap.Click, pbEmergencyExitMap.Click
        Using mform = New EmergencyExitMapDialog(_localSettings.EmergencyMapAtKioskSetting.EmergencyMapImageAtKiosk) With {.WindowState = FormWindowState.Maximized}
            mform.ShowDialog()
        End Using
    End Sub

#End Region
#Region "StaffLogon methods"

    ''' <summary>
    ''' The staff clock page is created only when the staff module is active and its icon is not
    ''' suppressed. Otherwise _staffClockPage stays Nothing, which is why other code checks it
    ''' before use.
    ''' </summary>
    Private Sub InitStaffLogon()
        If _localSettings.ActivateStaffModule AndAlso (Not _localSettings.DoNotShowStaffIconAtKiosk) Then
            _staffClockPage = New StaffClockUI(_globalSettings, _localSettings, GetWindowsSizeFactor())
            ' Anchored on all four sides so the page resizes with pnlBack.
            _staffClockPage.Anchor = AnchorStyles.Left Or AnchorStyles.Right Or AnchorStyles.Top Or AnchorStyles.Bottom
            _staffClockPage.BackColor = Color.Transparent
            _staffClockPage.Visible = False
            Me.pnlBack.Controls.Add(_staffClockPage)
            ' InitUI is called after the page is added to pnlBack. Its events are wired last,
            ' after the page is fully set up.
            _staffClockPage.InitUI()
            pnlStaffLogin.Visible = True
            pbStaffLogin.Visible = True

            CreateControlEvent(_staffClockPage)

            AddHandler _staffClockPage.StaffClockClosed, AddressOf StaffClockClosed
            AddHandler _staffClockPage.KeyboardShow, AddressOf StaffClockPage_KeyboardShow
        Else
            pnlStaffLogin.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Decides where the kiosk returns after the staff clock closes: the start page when it was
    ''' opened from there or when the PIN code or courier module is active, and otherwise the
    ''' visitor page with an empty argument.
    ''' </summary>
    Private Sub StaffClockClosed(ByVal isFromStartPage As Boolean)
        If isFromStartPage OrElse _localSettings.ActivateGetPinCodeSecurityModule OrElse _localSettings.ActivateCourierSecurityModule Then
            ShowStartPage()
        Else
            ShowVisitorPage("")
        End If
    End Sub

    ''' <summary>
    ''' The version check runs before the staff page is shown.
    ''' </summary>
    Private Sub pbStaffLogin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblStaffLogin.Click, pbStaffLogin.Click
        'If the current page of Solvezoinform is opened
        'then try to update up automatically if a new update is available
        VisitorApplication.Singleton.AutoPreventSolveZoUpdate.CheckVersion()

        ShowStaffPage(False)
    End Sub
    ''' <summary>
    ''' Resizes the staff clock page around the on-screen keyboard. Only the keyboard for the
    ''' current language code is made visible, and the others are left as they were. The height
    ''' always uses the English keyboard's height. Example: client height 1080, page top 100,
    ''' keyboard height 300, bottom offset 20 gives 1080 - 100 - 300 - 20 = 660.
    ''' </summary>
    Private Sub StaffClockPage_KeyboardShow(ByVal mShow As Boolean)
        If mShow AndAlso _engKeyboard IsNot Nothing Then
            _staffClockPage.Height = Me.ClientSize.Height - _staffClockPage.Top - _engKeyboard.Height - _localSettings.KeyboardBottomLocationY
            Dim mkKeyboard As String = String.Empty
            mkKeyboard = _language.GetElementValue("Code")
            Select Case mkKeyboard
                Case "eng"
                    _engKeyboard.Visible = True
                Case "swe"
                    _sweKeyboard.Visible = True
                Case "no"
                    _norwayKeyboard.Visible = True
                Case "den"
                    _denmarkKeyboard.Visible = True
                Case "ger"
                    _germanyKeyboard.Visible = True
                Case "aus"
                    _austriaKeyboard.Visible = True
                Case "pol"
                    _polishKeyboard.Visible = True
                Case "fin"
                    _finnishKeyboard.Visible = True
                Case "lat"
                    _latvianKeyboard.Visible = True
                Case "est"
                    _estoniaKeyboard.Visible = True
                Case "itl"
                    _italianKeyboard.Visible = True
            End Select
        Else
            ' Keyboards are hidden only when both the touch and the built-in keyboard settings are
            ' on.
            If _localSettings.UseTouchKeybooard AndAlso _localSettings.UseInbuiltKeybooard Then
                If Not mShow Then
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

            End If
            ' Without a keyboard, the height leaves 36 scaled pixels plus 42 fixed. Example: scale
            ' 1.5, client 1080, top 100 gives 1080 - 100 - 54 - 42 = 884.
            Dim currentScaleFactor As Single = GetWindowsSizeFactor()
            _staffClockPage.Height = Me.ClientSize.Height - _staffClockPage.Top - CInt(36 * currentScaleFactor) - 42
        End If
    End Sub
#End Region
#Region "Start Page"
    ''' <summary>
    ''' The start page is built when any of the start screen, PIN code, courier or visit queue
    ''' settings is on. ShowStartPage only shows it for the first three. It is added hidden and
    ''' centered, and its navigation events are routed to this form's page methods.
    ''' </summary>
    Private Sub InitStartPage()
        If _localSettings.ActivateStartScreenAtKiosk Or _localSettings.ActivateGetPinCodeSecurityModule Or _localSettings.ActivateCourierSecurityModule Or _localSettings.ActivateVisitQueueModule Then
            _startPage = New StartPageUI(_localSettings)
            _startPage.BackColor = Color.Transparent
            _startPage.Visible = False
            Me.pnlBack.Controls.Add(_startPage)
            Common.Helper.CenterInForm(_startPage, Me.ClientSize)
            AddHandler _startPage.ShowCovidPassCheckPage, AddressOf ShowCovidPassCheckPage
            AddHandler _startPage.ShowStaffPage, AddressOf ShowStaffPage
            AddHandler _startPage.ShowVisitorPage, AddressOf ShowVisitorPage
            AddHandler _startPage.ShowSignoutPage, AddressOf ShowSignoutPage
            AddHandler _startPage.SaveQueueVisitor, AddressOf SaveQueueVisitor
            AddHandler _startPage.ShowQueueMessageUIPage, AddressOf ShowQueueMessageUIPage
            AddHandler _startPage.ShowEnterPinCodePage, AddressOf ShowEnterPinCodePage
            AddHandler _startPage.ShowQrCodeGuidePage, AddressOf ShowQrCodeGuidePage
            AddHandler _startPage.ShowTicketKioskPage, AddressOf ShowTicketKioskPage
            AddHandler _startPage.ShowWebBrowserPage, AddressOf ShowWebBrowserPage
            AddHandler _startPage.ShowLogoPage, AddressOf ShowLogoPage
        End If
    End Sub

    ''' <summary>
    ''' When mShow is True and the start screen, PIN code or courier module is active, every other
    ''' page is hidden and the start page is shown. Otherwise, with booking-ID scanning configured
    ''' (type value 5), the PIN code entry page opens instead.
    ''' </summary>
    Private Sub ShowStartPage(Optional ByVal mShow As Boolean = True)
        If (_localSettings.ActivateStartScreenAtKiosk Or _localSettings.ActivateGetPinCodeSecurityModule Or _localSettings.ActivateCourierSecurityModule) And mShow Then
            'Hide Visitorlogin page and show the StartPage
            SetVisitorLoginPage(False)
            SetVisitorLoginPageForPinCode(False, False)
            ' Each optional page is checked for Nothing because it may never have been created for
            ' the current settings.
            If _staffClockPage IsNot Nothing Then
                _staffClockPage.Visible = False
            End If
            If _signoutPage IsNot Nothing Then
                _signoutPage.Visible = False
            End If
            If _mGDPRInfoPage IsNot Nothing Then
                _mGDPRInfoPage.Visible = False
            End If
            If _HelpMessagePage IsNot Nothing Then
                _HelpMessagePage.Visible = False
            End If

            If _PINCodePage IsNot Nothing Then
                _PINCodePage.Visible = False
            End If
            If _CovidPassCheck IsNot Nothing Then
                _CovidPassCheck.Visible = False
            End If
            If _QrCodeGuidePage IsNot Nothing Then
                _QrCodeGuidePage.Visible = False
            End If
            If _QueueMessageUI IsNot Nothing Then
                _QueueMessageUI.Visible = False
            End If

            If _VisitQueueTicketUi IsNot Nothing Then
                _VisitQueueTicketUi.Visible = False
            End If
            If _WebBrowserUi IsNot Nothing Then
                _WebBrowserUi.Visible = False
            End If
            If _LoginWithLogoUi IsNot Nothing Then
                _LoginWithLogoUi.Visible = False
            End If

            'Set for languages
            If _startPage IsNot Nothing Then
                ' SetFirstLanguage runs before ShowMe, which is passed _language.
                SetFirstLanguage()
                ' ShowMe receives flags for the staff icon, visitor login, Skype call, queue and
                ' PIN code or courier. The queue flag is true when the queue module is on together
                ' with the simple queue or visit queue module, because AndAlso binds tighter than
                ' OrElse.
                _startPage.ShowMe(_language, _localSettings.ActivateStaffModule AndAlso (Not _localSettings.DoNotShowStaffIconAtKiosk), _localSettings.ActivateVisitorLoginFunctionAtKiosk, _localSettings.ActivateSkypeCall, (_localSettings.ActivateQueueModule AndAlso _localSettings.ActivateSimpleQueueModule OrElse _localSettings.ActivateQueueModule AndAlso _localSettings.ActivateVisitQueueModule), _localSettings.ActivateGetPinCodeSecurityModule Or _localSettings.ActivateCourierSecurityModule)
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
            End If
            ' _lastKeyStroke is set to the current time each time the start page is shown.
            _lastKeyStroke = DateTime.Now
        Else
            ' Requires kiosk ID scanning, the other scan ID type with value 5 and the booking-ID
            ' format all to be on, the same combination ApplyIDCardNumber treats as a booking-ID
            ' scan.
            If _localSettings.ActivateIDScanFunctionAtKiosk AndAlso _localSettings.ActiveOtherScanIdType AndAlso _globalSettings.BookingIDFormat AndAlso _localSettings.ActiveOtherScanIdTypeValueInt = 5 Then
                ShowEnterPinCodePage(_localSettings.ActivateIDScanFunctionAtKiosk, True)
            End If
        End If

    End Sub
#End Region


End Class
