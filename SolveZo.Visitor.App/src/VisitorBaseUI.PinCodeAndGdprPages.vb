' Switches the kiosk between its PIN-code, visit-queue ticket, web browser, logo login and GDPR
' pages on the visitor form. The Init methods build each child page once, add it hidden to pnlBack
' and wire its events back here, such as PINvalidatedSignin, GDPRUIClosed and ShowStartPage, so
' control returns to this form when a page finishes. Each Show method hides the other overlay
' pages and the inbuilt touch keyboards, asks one page to show itself, and resets _lastKeyStroke
' so the idle timer starts again. A valid host PIN fills the visitor form from the matching
' VisitorHost before TryApply runs. CloseVisitQueueTicket counts tickets and relaunches the silent
' print process once every 100.
Imports System.Threading
Imports SolveZo.BusinessServices
Imports SolveZo.BusinessObjects
Imports SolveZo.Common
Imports Alnovik.BusinessServices
Imports System.Management
Imports Microsoft.Win32

Partial Public Class VisitorBaseUI
    Inherits Form
    Implements Common.CheckInCommand.ICheckinUI
#Region "Private functions"
    ''' <summary>
    ''' Builds the logo login page hidden and routes its ShowVisitorPage and ShowStartPage events to
    ''' this form's handlers. Centering uses the control's size after InitUI and CreateLogoButton
    ''' have run.
    ''' </summary>
    Private Sub InitLoginWithLogoUI()
        _LoginWithLogoUi = New LoginWithLogoUI(_localSettings, _globalSettings, _locationVisitorScreenSettings)
        _LoginWithLogoUi.Anchor = AnchorStyles.None
        _LoginWithLogoUi.BackColor = Color.Transparent
        _LoginWithLogoUi.Visible = False
        pnlBack.Controls.Add(_LoginWithLogoUi)
        _LoginWithLogoUi.InitUI()
        _LoginWithLogoUi.CreateLogoButton()
        Helper.CenterInForm(_LoginWithLogoUi, Me.ClientSize)
        AddHandler _LoginWithLogoUi.ShowVisitorPage, AddressOf ShowVisitorPage
        AddHandler _LoginWithLogoUi.ShowStartPage, AddressOf ShowStartPage
    End Sub

    ''' <summary>
    ''' Runs when a queue ticket is finished. When the visit queue is fully configured, it counts
    ''' the ticket and may restart printing, then restores the language pictures and status labels
    ''' and returns to the start page or the visitor page.
    ''' </summary>
    Public Sub CloseVisitQueueTicket(ByVal isFromStartPage As Boolean, ByVal isIncTicketCounter As Boolean)
        If _localSettings.ActivateQueueModule AndAlso _localSettings.ActivateVisitQueueModule AndAlso _localSettings.VisitQueueAddress <> String.Empty Then
            _ticketCount += 1
            ' The counter runs from 1 to 99 with no action, and the 100th call restarts printing
            ' and resets it to 0. With no queue address set, the counter never moves.
            If _ticketCount >= 100 Then
                Try
                    For Each oItem As Process In System.Diagnostics.Process.GetProcesses()
                        If (oItem.ProcessName.StartsWith("SilentPrintApp")) Then
                            Dim _newPath As String = GetSilentPrintPath()
                            If _newPath <> String.Empty Then
                                ' The process is killed only when a relaunch path was found, so
                                ' printing is not stopped without being started again from the
                                ' registry path.
                                oItem.Kill()
                                System.Diagnostics.Process.Start(_newPath)
                            End If
                        End If
                    Next
                Catch ex As Exception
                    LogEvent.AddEventLog(Me, "RestartSilentPrintApp:" & ex.Message, "SolveZo", EventLogEntryType.Error, 0)
                End Try
                ' The one-second pause and the reset to 0 still run after a logged exception, so a
                ' failed restart is not retried until another 100 tickets.
                Thread.Sleep(1000)
                _ticketCount = 0
            End If
        End If
        ' These language pictures are hidden by ShowTicketKioskPage and shown again here when the
        ' ticket flow ends.
        For Each ctl As Control In pnlBack.Controls
            If ctl.Name = "LanguagePictureBox" Then
                ctl.Visible = True
            End If
        Next
        UpdateStatusLabels()
        ' Either security module forces the start page. The visitor page is reached directly only
        ' when neither module is on and the call did not come from the start page.
        If _localSettings.ActivateGetPinCodeSecurityModule OrElse _localSettings.ActivateCourierSecurityModule OrElse isFromStartPage Then
            ShowStartPage(True)
        Else
            ShowVisitorPage()
        End If
    End Sub

    ''' <summary>
    ''' Reads the "Silent Print" value from the current user's Run key. It returns an empty string
    ''' when the key or value is missing or any exception occurs, and CloseVisitQueueTicket treats
    ''' that as "do not restart".
    ''' </summary>
    Private Function GetSilentPrintPath() As String
        Dim strpath As String = String.Empty
        Try
            Using swKey As RegistryKey = Registry.CurrentUser.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Run", True)

                If swKey IsNot Nothing Then
                    strpath = CStr(swKey.GetValue("Silent Print", String.Empty))
                End If
            End Using
            Return strpath
        Catch ex As Exception
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Hides every other overlay page and the keyboards, then shows the visit-queue ticket page
    ''' with the back button text in the current language.
    ''' </summary>
    Private Sub ShowTicketKioskPage(ByVal isFromStartPage As Boolean)
        SetVisitorLoginPage(False)
        SetVisitorLoginPageForPinCode(False, False)
        If _staffClockPage IsNot Nothing Then
            _staffClockPage.Visible = False
        End If
        If _mGDPRInfoPage IsNot Nothing Then
            _mGDPRInfoPage.Visible = False
        End If
        If _HelpMessagePage IsNot Nothing Then
            _HelpMessagePage.Visible = False
        End If
        If _signoutPage IsNot Nothing Then
            _signoutPage.Visible = False
        End If
        If _CovidPassCheck IsNot Nothing Then
            _CovidPassCheck.Visible = False
        End If
        ' When the page was never created or the queue PIN is "0", the hiding steps above still
        ' run but the ticket page is not shown.
        If _VisitQueueTicketUi IsNot Nothing AndAlso _localSettings.VisitQueuePin <> "0" Then
            For Each ctl As Control In pnlBack.Controls
                If ctl.Name = "LanguagePictureBox" Then
                    ctl.Visible = False
                End If
            Next
            picSyncStatus.Visible = False
            lblSyncStatus.Visible = False
            _VisitQueueTicketUi.btnNavigateBack.Text = _language.GetElementValue("BackButton")
            ' The global clear-screen timeout is passed in, so the ticket page gets the same idle
            ' limit as the visitor screen.
            _VisitQueueTicketUi.ShowMe(isFromStartPage, _globalSettings.VisitorScreen.ClearScreenTimeoutSeconds)
        End If
        ' The keyboard fields are touched only when both the touch and inbuilt keyboard settings
        ' are on.
        If _localSettings.UseTouchKeybooard AndAlso _localSettings.UseInbuiltKeybooard Then
            _sweKeyboard.Visible = False
            _engKeyboard.Visible = False
            _norwayKeyboard.Visible = False
            _denmarkKeyboard.Visible = False
            _germanyKeyboard.Visible = False
            _austriaKeyboard.Visible = False
            _polishKeyboard.Visible = False ' adding polish keyboard to visitor screen
            _finnishKeyboard.Visible = False
            _estoniaKeyboard.Visible = False
            _latvianKeyboard.Visible = False
            _italianKeyboard.Visible = False
            _numKeyboard.Visible = False
        End If
        _lastKeyStroke = Date.Now
    End Sub

    ''' <summary>
    ''' Hides the other overlay pages, including the ticket page, and then shows the web browser
    ''' page. The back button text is set after ShowMe.
    ''' </summary>
    Private Sub ShowWebBrowserPage(ByVal isFromStartPage As Boolean)
        SetVisitorLoginPage(False)
        SetVisitorLoginPageForPinCode(False, False)
        If _staffClockPage IsNot Nothing Then
            _staffClockPage.Visible = False
        End If
        If _mGDPRInfoPage IsNot Nothing Then
            _mGDPRInfoPage.Visible = False
        End If
        If _HelpMessagePage IsNot Nothing Then
            _HelpMessagePage.Visible = False
        End If
        If _signoutPage IsNot Nothing Then
            _signoutPage.Visible = False
        End If
        If _CovidPassCheck IsNot Nothing Then
            _CovidPassCheck.Visible = False
        End If
        If _VisitQueueTicketUi IsNot Nothing Then
            _VisitQueueTicketUi.Visible = False
        End If
        If _WebBrowserUi IsNot Nothing Then
            _WebBrowserUi.ShowMe(True)
            _WebBrowserUi.btnNavigateBack.Text = _language.GetElementValue("BackButton")
        End If
    End Sub
    ''' <summary>
    ''' Unlike the other Show methods, this one also hides the start page before the logo login page
    ''' is shown with the current language and _Values.
    ''' </summary>
    Private Sub ShowLogoPage()
        SetVisitorLoginPage(False)
        SetVisitorLoginPageForPinCode(False, False)
        If _staffClockPage IsNot Nothing Then
            _staffClockPage.Visible = False
        End If
        If _mGDPRInfoPage IsNot Nothing Then
            _mGDPRInfoPage.Visible = False
        End If
        If _HelpMessagePage IsNot Nothing Then
            _HelpMessagePage.Visible = False
        End If
        If _signoutPage IsNot Nothing Then
            _signoutPage.Visible = False
        End If
        If _CovidPassCheck IsNot Nothing Then
            _CovidPassCheck.Visible = False
        End If
        If _VisitQueueTicketUi IsNot Nothing Then
            _VisitQueueTicketUi.Visible = False
        End If
        If _WebBrowserUi IsNot Nothing Then
            _WebBrowserUi.Visible = False
        End If
        If _startPage IsNot Nothing Then
            _startPage.Visible = False
        End If
        If _LoginWithLogoUi IsNot Nothing Then
            _LoginWithLogoUi.ShowMe(_language, _Values)
        End If
    End Sub

    ''' <summary>
    ''' Creates the PIN page scaled by the window size factor and anchored on all four sides so it
    ''' resizes with pnlBack. Host PIN, queue PIN, close and navigation events are routed to this
    ''' form.
    ''' </summary>
    Private Sub InitPINCodepage()
        _PINCodePage = New PinCodeUI(_localSettings, GetWindowsSizeFactor(), _globalSettings)
        _PINCodePage.Anchor = AnchorStyles.Left Or AnchorStyles.Top Or AnchorStyles.Right Or AnchorStyles.Bottom
        _PINCodePage.BackColor = Color.Transparent
        _PINCodePage.Visible = False
        pnlBack.Controls.Add(_PINCodePage)
        Helper.CenterInForm(_PINCodePage, Me.ClientSize)
        CreateControlEvent(_PINCodePage)
        AddHandler _PINCodePage.PINvalidatedSignin, AddressOf PINValidate
        AddHandler _PINCodePage.VisitQueuePINvalidatedSignin, AddressOf VisitQueuePINValidate
        AddHandler _PINCodePage.PINcodeUIClosed, AddressOf ClosePinCodePage
        AddHandler _PINCodePage.ShowVisitorPage, AddressOf ShowVisitorPage
        AddHandler _PINCodePage.ShowTicketKioskPage, AddressOf ShowTicketKioskPage
    End Sub


    ''' <summary>
    ''' Called by the PIN page with the PIN that was entered. The prebook and ID fields are hidden
    ''' while TryApply runs and then set back from _isShowPrebookDropdown and
    ''' _isShowVisitorIDNumber. When no host matches, only PINValidated is set to False.
    ''' </summary>
    Private Sub PINValidate(ByVal PINcode As Integer)

        If ApplyPinCOde(PINcode) Then
            lblPrebookedVisitors.Visible = False
            cbPrebookedVisitors.Visible = False
            lblVisitorIDNumber.Visible = False
            udfVisitorIDNumber.Visible = False
            pnlUDFColumn1.Visible = False
            ' Focus moves to btnAccept before TryApply, so none of the fields being hidden keeps
            ' the focus.
            btnAccept.Select()
            VisitorApplication.Singleton.AutoPreventSolveZoUpdate.CheckVersion()
            ' PINValidated is set before TryApply, so anything TryApply reaches sees the PIN as
            ' already accepted.
            _PINCodePage.PINValidated = True
            TryApply()
            lblPrebookedVisitors.Visible = _isShowPrebookDropdown
            cbPrebookedVisitors.Visible = _isShowPrebookDropdown
            lblVisitorIDNumber.Visible = _isShowVisitorIDNumber
            udfVisitorIDNumber.Visible = _isShowVisitorIDNumber
            ' The UDF column stays hidden only when ID scan at the kiosk is on and neither
            ' prebooked-visitor display setting is enabled.
            pnlUDFColumn1.Visible = (Not _localSettings.ActivateIDScanFunctionAtKiosk OrElse _globalSettings.ShowNewPrebookedVisitor OrElse _globalSettings.ShowPrebookDropDownAndSuggestPrebookedVisitor)
        Else
            _PINCodePage.PINValidated = False
        End If

    End Sub

    ''' <summary>
    ''' The queue PIN is the one saved in the local settings for the visit queue server (the
    ''' Manager stores "0" when that server refused it).
    ''' </summary>
    Private Sub VisitQueuePINValidate(ByVal PINcode As String)
        ' This is a plain string compare, so leading zeros count: "0123" does not match a stored
        ' "123". With no queue address set, every PIN is rejected.
        _PINCodePage.PINValidated = _localSettings.VisitQueueAddress <> String.Empty AndAlso PINcode = _localSettings.VisitQueuePin
    End Sub

    ''' <summary>
    ''' Shows the PIN page with or without PIN-code security and hides the sign-out, GDPR and help
    ''' pages and the keyboards. The call panel follows the ActivateSkypeCall setting.
    ''' </summary>
    Private Sub ShowEnterPinCodePage(ByVal PinCodesecurity As Boolean, ByVal isFromStartPage As Boolean)
        SetVisitorLoginPage(False)
        SetVisitorLoginPageForPinCode(False, False)
        pnlSkypeCall.Visible = _localSettings.ActivateSkypeCall
        If _signoutPage IsNot Nothing Then
            _signoutPage.Visible = False
        End If

        If _mGDPRInfoPage IsNot Nothing Then
            _mGDPRInfoPage.Visible = False
        End If

        If _HelpMessagePage IsNot Nothing Then
            _HelpMessagePage.Visible = False
        End If
        If _PINCodePage IsNot Nothing AndAlso PinCodesecurity Then
            ' With security on, the visitor cache is refreshed on a background thread while the
            ' PIN page is showing, and the thread does not keep the process alive when the app
            ' exits.
            threadVisitorCacheListUpdate = New Thread(New ThreadStart(AddressOf UpdateVisitorCacheList))
            threadVisitorCacheListUpdate.IsBackground = True
            threadVisitorCacheListUpdate.Start()
            _PINCodePage.ShowMe(_language, True, True)
        ElseIf _PINCodePage IsNot Nothing AndAlso PinCodesecurity = False Then
            _PINCodePage.ShowMe(_language, False, False)
        End If
        If _localSettings.UseTouchKeybooard AndAlso _localSettings.UseInbuiltKeybooard Then
            _sweKeyboard.Visible = False
            _engKeyboard.Visible = False
            _norwayKeyboard.Visible = False
            _denmarkKeyboard.Visible = False
            _germanyKeyboard.Visible = False
            _austriaKeyboard.Visible = False
            _polishKeyboard.Visible = False ' adding polish keyboard to visitor screen
            _finnishKeyboard.Visible = False
            _estoniaKeyboard.Visible = False
            _latvianKeyboard.Visible = False
            _italianKeyboard.Visible = False
            _numKeyboard.Visible = False
        End If
        _lastKeyStroke = Date.Now
    End Sub

    ''' <summary>
    ''' Closing the PIN page always goes back to the start page.
    ''' </summary>
    Private Sub ClosePinCodePage()
        Me.ShowStartPage(True)
    End Sub

    ''' <summary>
    ''' Returns the first host in _visitorHostList whose PIN matches, or Nothing, and stores the
    ''' result in _selectedvisitorHost. A failed lookup therefore clears the previous selection, and
    ''' with duplicate PINs the earlier list entry wins.
    ''' </summary>
    Private Function GetVisitorHostByPiCode(ByVal pincode As Integer) As VisitorHost
        Dim result As VisitorHost = Nothing
        result = (From v In _visitorHostList Where v.VisitorHostPinCode = pincode).FirstOrDefault
        _selectedvisitorHost = result
        Return result
    End Function

    ''' <summary>
    ''' Fills the visitor form from the host that matches the PIN and returns True. It returns False
    ''' when there is no match or when a prebooked visit is outside its allowed time window, showing
    ''' a five-second message in that case.
    ''' </summary>
    Private Function ApplyPinCOde(ByVal pincode As Integer) As Boolean
        Dim visitorHost = GetVisitorHostByPiCode(pincode)
        If visitorHost IsNot Nothing Then

            ' The time checks apply only to prebooked hosts. A host with no prebooked time goes
            ' straight to filling the form.
            If visitorHost.PrebookedTime IsNot Nothing AndAlso Not visitorHost.PrebookedTime.IsNull Then
                ' A ValidToTime already in the past rejects the PIN, whatever the prebook window
                ' settings are.
                If visitorHost.ValidToTime.HasValue AndAlso (Date.Now > visitorHost.ValidToTime.Value) Then
                    Dim visitorNotLoggedInUI As New VisitorNotLoggedInUI
                    visitorNotLoggedInUI.Show(VisitorApplication.Singleton.Resources.Strings.ScannerApp_ScanCodePrebookValidTimePassedMessage, 5)
                    txtVisitorName.Text = String.Empty
                    Return False
                Else

                    Dim timediff As New TimeSpan
                    ' For a visit booked at 14:00 and a PIN entered at 12:30, timediff is 1:30.
                    ' With an allowed window of 1 hour 0 minutes and the control setting on, the
                    ' visitor is too early and is rejected.
                    timediff = visitorHost.PrebookedTime.Value.Subtract(DateTime.Now)
                    Dim allowedprebooktime As New TimeSpan(VisitorApplication.Singleton.LocalSettings.AllowPrebookVisitorHrs, VisitorApplication.Singleton.LocalSettings.AllowPrebookVisitorMin, 0)
                    If VisitorApplication.Singleton.LocalSettings.ActivateControlForPrebookLogin AndAlso timediff > allowedprebooktime Then
                        Dim visitorNotLoggedInUI As New VisitorNotLoggedInUI
                        visitorNotLoggedInUI.Show(VisitorApplication.Singleton.Resources.Strings.ScannerApp_ScanCodeAllowPrebookTimeMessage, 5)
                        udfVisitorIDNumber.Text = String.Empty
                        Return False
                    Else

                        ' For a visit booked at 14:00 and a PIN entered at 15:10, timediff is
                        ' 1:10, so an after-visit window of 1 hour rejects it. Before the booked
                        ' time this difference is negative, so this check always passes then.
                        timediff = Date.Now.Subtract(visitorHost.PrebookedTime.Value)
                        allowedprebooktime = New TimeSpan(VisitorApplication.Singleton.LocalSettings.AllowPrebookVisitorHrsAfterVisittime, VisitorApplication.Singleton.LocalSettings.AllowPrebookVisitorMinAfterVisittime, 0)
                        If VisitorApplication.Singleton.LocalSettings.ActivateControlForPrebookLogin AndAlso timediff > allowedprebooktime Then

                            Dim visitorNotLoggedInUI As New VisitorNotLoggedInUI
                            visitorNotLoggedInUI.Show(VisitorApplication.Singleton.Resources.Strings.ScannerApp_ScanCodeAllowPrebookTimeAfterMettingMessage, 5)
                            txtVisitorName.Text = String.Empty
                            Return False
                        End If

                    End If
                End If
            End If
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
            FillUDF(visitorHost.VisitOccassionID)
            ' The TextChanged handler is detached while the host name is set in code, so it does
            ' not react to this change, and it is reattached right after.
            RemoveHandler txtHostName.TextChanged, AddressOf txtHostName_TextChanged
            txtHostName.Text = visitorHost.HostName
            AddHandler txtHostName.TextChanged, AddressOf txtHostName_TextChanged
            LoadVisitorInfoByVisitorHost(visitorHost)
        Else
            Return False
        End If
        ' After filling the form, focus moves to the next empty field and the dependent controls
        ' are synced before success is reported.
        SelectNextEmptyControl()
        Call SynchControls()
        Return True
    End Function


    ''' <summary>
    ''' Styles the GDPR button from the GDPR settings, builds the GDPR info page hidden, sizes it
    ''' around the keyboard, and wires the button, label and close events. Nothing is built when
    ''' GDPR is not activated.
    ''' </summary>
    Private Sub InitGDPR()
        Dim gdprSettings As GDPRSettings = VisitorApplication.Singleton.GDPRSettings
        btnGDPRButton.Visible = gdprSettings.GDPRActivated AndAlso gdprSettings.ShowGDPRButtonAtScreen
        If gdprSettings.GDPRActivated Then
            lblGDPRText.ForeColor = Color.FromArgb(gdprSettings.ButtonForeColor)
            btnGDPRButton.BorderColor = Color.FromArgb(gdprSettings.ButtonBorderColor)
            btnGDPRButton.GradientStartColor = Color.FromArgb(gdprSettings.ButtonBackColor)
            btnGDPRButton.GradientEndColor = Color.FromArgb(gdprSettings.ButtonBackColor)
            _mGDPRInfoPage = New GDPRInfoUI()
            pnlBack.Controls.Add(_mGDPRInfoPage)
            _mGDPRInfoPage.Top = 25
            _mGDPRInfoPage.BackColor = Color.Transparent
            _mGDPRInfoPage.BringToFront()
            _mGDPRInfoPage.Visible = False
            ' The screen keyboard hookup is only for the external touch keyboard. The inbuilt
            ' keyboards are shown through ShowSolvezoKeyboard.
            If _useTouchKeyboard AndAlso Not _localSettings.UseInbuiltKeybooard Then
                CreateScreenKeyboardEvent(_mGDPRInfoPage)
            End If

            _mGDPRInfoPage.Width = Me.ClientSize.Width - 50
            ' For example, with a client height of 1080, Top 25, a keyboard 300 high and a bottom
            ' offset of 20, the page is 735 high. When the touch keyboard is used without the
            ' inbuilt ones, 375 is reserved instead; otherwise only a 50 margin is kept.
            If VisitorApplication.Singleton.GDPRSettings.SendMailActivated AndAlso _engKeyboard IsNot Nothing Then
                _mGDPRInfoPage.Height = Me.ClientSize.Height - _mGDPRInfoPage.Top - _engKeyboard.Height - _localSettings.KeyboardBottomLocationY
            Else
                'Gdpr acitvated with touch_keyboard
                If VisitorApplication.Singleton.GDPRSettings.SendMailActivated AndAlso _localSettings.UseTouchKeybooard Then
                    _mGDPRInfoPage.Height = Me.ClientSize.Height - _mGDPRInfoPage.Top - 375
                Else
                    _mGDPRInfoPage.Height = Me.ClientSize.Height - _mGDPRInfoPage.Top - 50
                End If
            End If

            Dim iTempFormHeight As Integer = _mGDPRInfoPage.Height
            Dim iTempFormWidth As Integer = _mGDPRInfoPage.Width
            ' Only the width is applied below. For example, a width of 1870 with Percentage50
            ' becomes 80 percent, which is 1496. A size value with no case leaves the width
            ' unchanged.
            Select Case _mGDPRSettings.FormSizePercentage
                Case FormSizePercentages.Percentage100
                    iTempFormHeight = CInt((90 * iTempFormHeight) / 100)
                    iTempFormWidth = CInt((90 * iTempFormWidth) / 100)
                Case FormSizePercentages.Percentage75
                    iTempFormHeight = CInt((75 * iTempFormHeight) / 100)
                    iTempFormWidth = CInt((90 * iTempFormWidth) / 100)
                Case FormSizePercentages.Percentage50
                    iTempFormHeight = CInt((50 * iTempFormHeight) / 100)
                    iTempFormWidth = CInt((80 * iTempFormWidth) / 100)
                Case FormSizePercentages.Percentage25
                    iTempFormHeight = CInt((25 * iTempFormHeight) / 100)
                    iTempFormWidth = CInt((70 * iTempFormWidth) / 100)
            End Select
            _mGDPRInfoPage.Width = iTempFormWidth
            ' Top is set back to 25 after centering, so only the horizontal centering takes
            ' effect.
            Helper.CenterInFormVertical(_mGDPRInfoPage, Me.ClientSize)
            Helper.CenterInFormHorizontal(_mGDPRInfoPage, Me.ClientSize)
            _mGDPRInfoPage.Top = 25
            AddHandler _mGDPRInfoPage.GDPRUIClosed, AddressOf GDPRUIClosed
            AddHandler btnGDPRButton.Click, AddressOf btnGDPRButton_Click
            AddHandler lblGDPRText.Click, AddressOf btnGDPRButton_Click
            CreateControlEvent(_mGDPRInfoPage)
        End If
        gdprSettings = Nothing
    End Sub

    ''' <summary>
    ''' Uses the same rule as CloseVisitQueueTicket: the start page is shown when the page came from
    ''' it or when a security module is active, and otherwise the visitor page is shown.
    ''' </summary>
    Private Sub GDPRUIClosed(ByVal isFromStartPage As Boolean)
        If isFromStartPage OrElse _localSettings.ActivateGetPinCodeSecurityModule OrElse _localSettings.ActivateCourierSecurityModule Then
            ShowStartPage(True)
        Else
            ShowVisitorPage()
        End If
    End Sub

    ''' <summary>
    ''' Reloads the GDPR settings before showing the page, so changed settings appear on the next
    ''' click. The page opens in its information mode, not consent mode.
    ''' </summary>
    Private Sub btnGDPRButton_Click(sender As Object, e As EventArgs)
        VisitorApplication.Singleton.AutoPreventSolveZoUpdate.CheckVersion()
        VisitorApplication.Singleton.ReloadGDPRSettingsIfNeeded()
        _mGDPRSettings = VisitorApplication.Singleton.GDPRSettings
        ShowGDPR(False)
    End Sub

    ''' <summary>
    ''' Hides the other pages and shows the GDPR page, passing whether the start page is visible
    ''' right now. When the inbuilt keyboard and send-mail are both on, the numeric keyboard flag is
    ''' set before the keyboard is shown.
    ''' </summary>
    Private Sub ShowGDPR(ByVal isConsent As Boolean)
        If _mGDPRInfoPage IsNot Nothing Then
            If _staffClockPage IsNot Nothing Then
                _staffClockPage.Visible = False
            End If
            If _signoutPage IsNot Nothing Then
                _signoutPage.Visible = False
            End If
            If _HelpMessagePage IsNot Nothing Then
                _HelpMessagePage.Visible = False
            End If
            If _PINCodePage IsNot Nothing Then
                _PINCodePage.Visible = False
            End If
            _mGDPRInfoPage.ShowMe(_language, _mGDPRSettings, isConsent, _startPage IsNot Nothing AndAlso _startPage.Visible)
            If _localSettings.UseTouchKeybooard AndAlso _localSettings.UseInbuiltKeybooard AndAlso VisitorApplication.Singleton.GDPRSettings.ShowGDPRButtonAtScreen AndAlso VisitorApplication.Singleton.GDPRSettings.SendMailActivated Then
                _isShowDefaultNumericKeyboard = True
                ShowSolvezoKeyboard()
            End If
            _lastKeyStroke = DateTime.Now
        End If
    End Sub

    ''' <summary>
    ''' Shows the inbuilt keyboard that matches the language's "Code" element. An unknown code shows
    ''' no keyboard, and no keyboard that is already visible gets hidden.
    ''' </summary>
    Private Sub GDPRCLick_KeyboardShow()
        If _localSettings.UseTouchKeybooard AndAlso _localSettings.UseInbuiltKeybooard Then
            Dim langVisitor As String = String.Empty
            langVisitor = (_language.GetElementValue("Code"))
            Select Case langVisitor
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
                Case "pol" ' adding polish keyboard to visitor screen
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
        End If
    End Sub
    ''' <summary>
    ''' Blocks until the visitor closes the consent page, pumping window messages every 50 ms so the
    ''' page stays responsive. The consent answer is returned only when some rule is legal interest
    ''' with immediate deletion on request. Otherwise, and when there is no consent rule or no page,
    ''' it returns True.
    ''' </summary>
    Private Function ShowGDPRWIthConsent() As Boolean
        VisitorApplication.Singleton.ReloadGDPRSettingsIfNeeded()
        _mGDPRSettings = VisitorApplication.Singleton.GDPRSettings
        If _mGDPRInfoPage IsNot Nothing Then
            If (From g In _mGDPRSettings.GDPRRuleList Where g.GDPRLegalState = GDPRLegalStates.Consent).Any Then
                ShowGDPR(True)
                Do Until _mGDPRInfoPage.Visible = False
                    Application.DoEvents()
                    Thread.Sleep(50)
                Loop
                If (From g In _mGDPRSettings.GDPRRuleList Where g.GDPRLegalState = GDPRLegalStates.LegalInterest AndAlso g.DeletePeriod = DeletePeriods.ImmediatelyUponRequest).Any Then
                    Return _mGDPRInfoPage.IsConsentAgreed
                Else
                    Return True
                End If
            Else
                _mGDPRInfoPage.IsConsentAgreed = False
            End If
        End If
        Return True
    End Function

#End Region

End Class
