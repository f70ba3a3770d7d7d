' Runs the kiosk staff clock screen. Staff either type an employee number or pick themselves in an
' embedded StaffClockSearchUI, and StaffClockManager then clocks them in or out. A successful
' clock-in or clock-out hides the control and raises StaffClockClosed. The constructor chooses the
' mode from the local settings. InitUI must run once the control sits on a form, because it reads
' FindForm and Parent, and ShowMe runs each time the screen is shown. A hidden StaffDetailsUI
' child is always created, and ShowStaffDetails brings it up. The KeyboardShow event passes
' touch-keyboard requests on to the host form.
Imports Alnovik.BusinessServices
Imports Alnovik.ApplicationFramework
Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices
Imports SolveZo.Common

Public Class StaffClockUI

#Region "Instance Variables"

    ''' <summary>
    ''' Carries the flag given to the last ShowMe, so the listener can tell which screen opened this
    ''' one.
    ''' </summary>
    Public Event StaffClockClosed(ByVal isFromStartPage As Boolean)

    Public Event KeyboardShow(ByVal mShow As Boolean)

    Private _globalSettings As SolveZoGlobalSettings
    Private _localSettings As SolveZoLocalSettings
    ''' <summary>
    ''' Scale factor passed to every Helper sizing call; it is also clamped separately for parts of
    ''' the details page.
    ''' </summary>
    Private _windowsSizeFactor As Single = 0
    Private _staffClockManager As StaffClockManager

    ''' <summary>
    ''' Created only in select-employee mode and Nothing otherwise, which is why every use is
    ''' null-checked.
    ''' </summary>
    Private _staffClockSearch As StaffClockSearchUI = Nothing
    Private _staffDetailsPage As StaffDetailsUI
    Private _isFromStartPage As Boolean = False

    Private _previousLocation As Point
    Private _previousSize As Size
    
    Private _locationVisitorScreenSettings As LocationVisitorScreenSettings
#End Region

#Region "Public Properties"
    ''' <summary>
    ''' False while the details page is visible. Otherwise the search control decides when it
    ''' exists, and with no search control (employee-number mode) the keyboard is wanted.
    ''' </summary>
    Public ReadOnly Property IsShowKeyboard As Boolean
        Get
            If _staffDetailsPage IsNot Nothing AndAlso _staffDetailsPage.Visible Then
                Return False
            ElseIf _staffClockSearch IsNot Nothing Then
                Return _staffClockSearch.IsShowKeyboard
            End If
            Return True
        End Get
    End Property
#End Region

#Region "Constructor"
    Sub New(globalSettings As SolveZoGlobalSettings, localSettings As SolveZoLocalSettings, windowsSizeFactor As Single)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _globalSettings = globalSettings
        _localSettings = localSettings
        _windowsSizeFactor = windowsSizeFactor

        _staffClockManager = New StaffClockManager()

        ' Handlers are attached here rather than with Handles, so they exist only in
        ' employee-number mode. That mode wins if both flags are set, and if neither is set,
        ' nothing is wired and no search control is built.
        If _localSettings.StaffSignInFromEmployeeNumber Then
            AddHandler pnlCheckIn.Click, AddressOf btnCheckIn_Click
            AddHandler pbCheckIn.Click, AddressOf btnCheckIn_Click
            AddHandler lblCheckIn.Click, AddressOf btnCheckIn_Click

            AddHandler pnlCheckOut.Click, AddressOf btnCheckOut_Click
            AddHandler pbCheckout.Click, AddressOf btnCheckOut_Click
            AddHandler lblCheckout.Click, AddressOf btnCheckOut_Click

            AddHandler btnNavigateBack.Click, AddressOf btnNavigateBack_Click

            AddHandler pnlStaffDetails.Click, AddressOf btnDetails_Click
            AddHandler pbStaffDetails.Click, AddressOf btnDetails_Click
            AddHandler lblStaffDetails.Click, AddressOf btnDetails_Click
        ElseIf _localSettings.StaffSignInFromSelectEmployee Then
            _staffClockSearch = New StaffClockSearchUI(_localSettings, _windowsSizeFactor)
            _staffClockSearch.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
            Me.Controls.Add(_staffClockSearch)
        End If

        ' Built in every mode and kept hidden until ShowStaffDetails runs.
        _staffDetailsPage = New StaffDetailsUI(_localSettings, _windowsSizeFactor)
        _staffDetailsPage.Visible = False
        Me.Controls.Add(_staffDetailsPage)
    End Sub
#End Region

#Region "Public methods"
    ''' <summary>
    ''' Call this after the control has been added to a form and parent: FindForm() and Parent are
    ''' dereferenced without checks, and InitStaffDetailUI copies this control's final size.
    ''' </summary>
    Public Sub InitUI()
        ' Adjust the font size
        Helper.ChangeFontSize(Me, _windowsSizeFactor)
        Helper.SetControlWidth(Me, _windowsSizeFactor)

        ' Adjust the control size if necessary
        Helper.SetControlSize(pnlContainer, _windowsSizeFactor)
        Helper.SetControlSize(pnlEmployeeNo, _windowsSizeFactor)
        Helper.SetControlSize(pnlButtons, _windowsSizeFactor)
        Helper.SetControlSize(pnlCheckIn, _windowsSizeFactor)
        Helper.SetControlSize(pnlCheckOut, _windowsSizeFactor)
        Helper.SetControlSize(btnNavigateBack, _windowsSizeFactor)
        Helper.SetControlSize(pnlStaffDetails, _windowsSizeFactor)

        ' Centerize the control
        Helper.CenterInFormHorizontal(Me, Me.FindForm().ClientSize)
        Helper.CenterInFormHorizontal(pnlContainer, Me.ClientSize)
        Helper.CenterInFormHorizontal(pnlEmployeeNo, pnlContainer.ClientSize)
        Helper.CenterInForm(txtEmployeeNo, pnlEmployeeNo.ClientSize)
        Helper.CenterInFormHorizontal(pnlButtons, pnlContainer.ClientSize)
        Helper.CenterInFormHorizontal(pnlStaffDetails, pnlContainer.ClientSize)
        Helper.CenterInFormHorizontal(btnNavigateBack, Me.ClientSize)

        ' Position adjustment for configurable buttons
        Dim controlSize As SolveZoLocalSettings.ControlSize = _localSettings.ControlSizeAtKiosk
        ' Larger controls sit higher: Small 100, Medium 75, Large 50, ExtraLarge 40. The two large
        ' sizes swap in bigger images and pin the check-out panel 10px from pnlButtons' right
        ' edge; for example, width 500 and panel 225 give Left 265.
        Select Case controlSize
            Case SolveZoLocalSettings.ControlSize.Small
                Me.Top = 100
            Case SolveZoLocalSettings.ControlSize.Medium
                Me.Top = 75
            Case SolveZoLocalSettings.ControlSize.Large
                Me.Top = 50
                pnlContainer.BackgroundImage = My.Resources.pop_up_box_903x472
                pbCheckIn.Image = My.Resources.btn_blue_225x67
                pbCheckout.Image = My.Resources.btn_blue_225x67
                pbStaffDetails.Image = My.Resources.btn_black_225x67
                pnlCheckOut.Left = pnlButtons.Width - pnlCheckOut.Width - 10
                ' With the touch keyboard in employee-number mode, the container is raised to
                ' leave room below it.
                If _localSettings.StaffSignInFromEmployeeNumber AndAlso _localSettings.UseTouchKeybooard Then
                    pnlContainer.Top = 20
                End If
            Case SolveZoLocalSettings.ControlSize.ExtraLarge
                Me.Top = 40
                pnlContainer.BackgroundImage = My.Resources.pop_up_box_1204x360
                pbCheckIn.Image = My.Resources.btn_blue_300x90
                pbCheckout.Image = My.Resources.btn_blue_300x90
                pbStaffDetails.Image = My.Resources.btn_black_300x90
                pnlCheckOut.Left = pnlButtons.Width - pnlCheckOut.Width - 10
                If _localSettings.StaffSignInFromEmployeeNumber AndAlso _localSettings.UseTouchKeybooard Then
                    pnlContainer.Top = 0
                End If
        End Select
        ' Placed after any change to pnlContainer.Top so the back button stays 1px under the
        ' container.
        btnNavigateBack.Top = pnlContainer.Bottom + 1

        'Set style for Location Visitor Screen Settings based on LocationId
        _locationVisitorScreenSettings = VisitorApplication.Singleton.GlobalSettings.LocationVisitorScreen.Where(Function(l) l.LocationID = VisitorApplication.Singleton.LocalSettings.LocationId).FirstOrDefault
        If _locationVisitorScreenSettings Is Nothing Then
            _locationVisitorScreenSettings = New LocationVisitorScreenSettings
            _locationVisitorScreenSettings.LocationID = VisitorApplication.Singleton.LocalSettings.LocationId
        End If
        btnNavigateBack.Font = New Font(_locationVisitorScreenSettings.Font_Name, _locationVisitorScreenSettings.FontSize)
        ' Colours apply only when they differ from the empty default Color, so designer colours
        ' remain otherwise.
        If _locationVisitorScreenSettings.ForeColor.ActualColor <> Nothing Then
            btnNavigateBack.ForeColor = _locationVisitorScreenSettings.ForeColor.ActualColor
        End If
        If _locationVisitorScreenSettings.ButtonColor.ActualColor <> Nothing Then
            btnNavigateBack.BackColor = _locationVisitorScreenSettings.ButtonColor.ActualColor
        End If
        If _locationVisitorScreenSettings.ButtonBorderColor.ActualColor <> Nothing Then
            btnNavigateBack.ExtraBorderColor = _locationVisitorScreenSettings.ButtonBorderColor.ActualColor
        End If

        pnlStaffDetails.Visible = _localSettings.ActivateStaffDetailsAtKiosk

        ' Stacks the panels with a scaled 15px gap. With factor 1.5, CInt(22.5) rounds to even and
        ' gives 22.
        pnlButtons.Top = pnlEmployeeNo.Bottom + CInt(15 * _windowsSizeFactor)
        pnlStaffDetails.Top = pnlButtons.Bottom + CInt(15 * _windowsSizeFactor)

        ' Must follow the sizing above, since the details page copies this control's height and
        ' width.
        InitStaffDetailUI()
    End Sub

    ''' <summary>
    ''' Lays out the hidden details page. The clamped local factor sizes the check-in/out panels and
    ''' label rows, and the field factor sizes everything else.
    ''' </summary>
    Private Sub InitStaffDetailUI()
        Dim windowsSizeFactor = Me._windowsSizeFactor
        '' It is exception in the case of windowsSize is 2 and StaffDetailsUI is cropped.
        '' That's why it is set to 1.5
        '' Other StaffDetailsUI is only used in the TargetCheckInPage that is different from StaffCheckUI
        If windowsSizeFactor = 2 Then
            windowsSizeFactor = 1.5
        End If

        With _staffDetailsPage
            .Height = Me.Height
            Helper.SetControlWidth(_staffDetailsPage, _windowsSizeFactor)
            ' When this control is wider than the parent's client area less 5px, the page is
            ' narrowed to that width.
            If Me.Width > Me.Parent.ClientSize.Width - 5 Then
                .Width = Me.Parent.ClientSize.Width - 5
            End If
            Helper.CenterInFormHorizontal(_staffDetailsPage, Me.ClientSize)

            ' Adjust the size if necessary
            Helper.SetControlHeight(.pnlTabButtons, _windowsSizeFactor)
            Helper.SetControlSize(.btnCheckInOut, _windowsSizeFactor)
            Helper.SetControlSize(.btnMyLogsHistory, _windowsSizeFactor)
            Helper.SetControlSize(.btnAttendanceList, _windowsSizeFactor)
            Helper.SetControlSize(.btnMyDetails, _windowsSizeFactor)
            Helper.SetControlSize(.btnNavigateBack, _windowsSizeFactor)

            ' Tabs are chained left to right. The attendance tab sits between the logs and details
            ' tabs only when staff details are activated.
            .btnMyLogsHistory.Left = .btnCheckInOut.Right
            If _localSettings.ActivateStaffDetailsAtKiosk Then
                .btnAttendanceList.Left = .btnMyLogsHistory.Right
                .btnMyDetails.Left = .btnAttendanceList.Right
                .btnAttendanceList.Visible = True
            Else
                .btnMyDetails.Left = .btnMyLogsHistory.Right
                .btnAttendanceList.Visible = False
            End If

            ' The overlap label starts 2px left of the last tab's right edge and ends 3px past the
            ' back button's left edge. Its width is back.Left − details.Right + 5, which covers
            ' the whole gap.
            .lblOverLap.Left = .btnMyDetails.Right - 2
            .btnNavigateBack.Left = .pnlTabButtons.Width - .btnNavigateBack.Width + 1
            .lblOverLap.Width = .btnNavigateBack.Left - .btnMyDetails.Right + 5

            ' The tab container starts 26px up, under the tab buttons, and is sent back so the
            ' buttons draw over it. Its height is then set outright to fill the page with a 10px
            ' bottom margin.
            .pnlTabContainer.Top = .pnlTabButtons.Bottom - 26
            .pnlTabContainer.Height += 26
            .pnlTabContainer.SendToBack()

            .pnlTabContainer.Height = _staffDetailsPage.Height - .pnlTabContainer.Top - 10

            Helper.SetControlSize(.pnlCheckInOut, windowsSizeFactor)
            Helper.SetControlSize(.pnlCheckIn, windowsSizeFactor)
            Helper.SetControlSize(.pnlCheckOut, windowsSizeFactor)

            Helper.CenterInFormHorizontal(.pnlCheckInOut, .ClientSize)
            ' Same 10px right-edge pin as on the main button panel.
            .pnlCheckOut.Left = .pnlCheckInOut.Width - .pnlCheckOut.Width - 10

            .pnlTabButtons.Width -= 1

            ' Label rows scale with the clamped factor, while field rows stay at 40. Factor 1
            ' gives 21, and factor 2 is clamped to 1.5, giving CInt(31.5) = 32.
            Dim labelRowHeight As Integer = CInt(21 * windowsSizeFactor)
            Dim fieldRowHeight As Integer = 40

            Helper.SetControlSize(.pnlStaffLogHeader, _windowsSizeFactor)
            Helper.SetControlSize(.MyLogsTemplateHeader, _windowsSizeFactor)
            .pnlStaffLogList.Top = .pnlStaffLogHeader.Bottom
            ' The log list fills the space below its header, leaving 4px at the bottom.
            .pnlStaffLogList.Height = .pnlMyLogsHistory.Height - .pnlStaffLogHeader.Bottom - 4

            .MyLogsTemplateHeader.SetForeColor(Color.Black)
            ' Expects at least 14 existing row styles, alternating label and field rows. Row 9
            ' gets 20px extra, 60px in all.
            .TableLayoutPanel1.RowStyles(0) = New RowStyle(SizeType.Absolute, labelRowHeight)
            .TableLayoutPanel1.RowStyles(1) = New RowStyle(SizeType.Absolute, fieldRowHeight)
            .TableLayoutPanel1.RowStyles(2) = New RowStyle(SizeType.Absolute, labelRowHeight)
            .TableLayoutPanel1.RowStyles(3) = New RowStyle(SizeType.Absolute, fieldRowHeight)
            .TableLayoutPanel1.RowStyles(4) = New RowStyle(SizeType.Absolute, labelRowHeight)
            .TableLayoutPanel1.RowStyles(5) = New RowStyle(SizeType.Absolute, fieldRowHeight)
            .TableLayoutPanel1.RowStyles(6) = New RowStyle(SizeType.Absolute, labelRowHeight)
            .TableLayoutPanel1.RowStyles(7) = New RowStyle(SizeType.Absolute, fieldRowHeight)
            .TableLayoutPanel1.RowStyles(8) = New RowStyle(SizeType.Absolute, labelRowHeight)
            .TableLayoutPanel1.RowStyles(9) = New RowStyle(SizeType.Absolute, fieldRowHeight + 20)
            .TableLayoutPanel1.RowStyles(10) = New RowStyle(SizeType.Absolute, labelRowHeight)
            .TableLayoutPanel1.RowStyles(11) = New RowStyle(SizeType.Absolute, fieldRowHeight)
            .TableLayoutPanel1.RowStyles(12) = New RowStyle(SizeType.Absolute, labelRowHeight)
            .TableLayoutPanel1.RowStyles(13) = New RowStyle(SizeType.Absolute, fieldRowHeight)
        End With
    End Sub

    ''' <summary>
    ''' The employee number box gets the localized label as both text and watermark. Child controls
    ''' are localized too, and the labels are recentred because their text length changes.
    ''' </summary>
    Public Sub SetLanguage(langauge As VisitorLanguage)
        txtEmployeeNo.Text = langauge.GetElementValue("EmployeeNo")
        txtEmployeeNo.WatermarkText = langauge.GetElementValue("EmployeeNo")
        lblCheckIn.Text = langauge.GetElementValue("CheckIn")
        lblCheckout.Text = langauge.GetElementValue("CheckOut")
        btnNavigateBack.Text = langauge.GetElementValue("BackButton")

        If _staffClockSearch IsNot Nothing Then _staffClockSearch.SetLanguage(langauge)

        If _staffDetailsPage IsNot Nothing Then _staffDetailsPage.SetLanguage(langauge)

        Helper.CenterInForm(lblCheckIn, pnlCheckIn.ClientSize)
        Helper.CenterInForm(lblCheckout, pnlCheckOut.ClientSize)
        Helper.CenterInForm(lblStaffDetails, pnlStaffDetails.ClientSize)
    End Sub

    ''' <summary>
    ''' Resets the screen for a new visit. The details page is hidden, language is applied, and the
    ''' input container appears only in employee-number mode. The search control is sized to this
    ''' control and handed a reference back to it.
    ''' </summary>
    Public Sub ShowMe(langauge As VisitorLanguage, isFromStartPage As Boolean)
        _previousLocation = Me.Location
        _previousSize = Me.Size
        _staffDetailsPage.Visible = False
        _isFromStartPage = isFromStartPage

        SetLanguage(langauge)

        pnlContainer.Visible = _localSettings.StaffSignInFromEmployeeNumber

        If _localSettings.StaffSignInFromEmployeeNumber Then
            ClearUI()
        End If

        If _staffClockSearch IsNot Nothing Then
            _staffClockSearch.Height = Me.Height
            Helper.CenterInFormHorizontal(_staffClockSearch, Me.ClientSize)

            _staffClockSearch.ShowMe(langauge, Me)
        End If

        Me.Visible = True
        Me.BringToFront()

        ' Focus goes to the employee number box even when its container is hidden in
        ' select-employee mode.
        txtEmployeeNo.Select()
    End Sub
#End Region

#Region "Other Methods"
    Private Sub btnNavigateBack_Click(sender As Object, e As EventArgs)
        NavigateBack()
    End Sub

    ''' <summary>
    ''' Public so child controls holding this instance can close the screen. The stored flag tells
    ''' the listener where to return.
    ''' </summary>
    Public Sub NavigateBack()
        Me.Visible = False
        RaiseEvent StaffClockClosed(_isFromStartPage)
    End Sub

    ''' <summary>
    ''' Public relay so child controls can raise this control's KeyboardShow event.
    ''' </summary>
    Public Sub StaffClockUI_KeyboardShow(mShow As Boolean)
        RaiseEvent KeyboardShow(mShow)
    End Sub

    ''' <summary>
    ''' The keyboard is hidden first, and the page is matched to this control's height before it
    ''' shows the given host.
    ''' </summary>
    Public Sub ShowStaffDetails(host As Host)
        RaiseEvent KeyboardShow(False)
        _staffDetailsPage.Height = Me.Height
        _staffDetailsPage.ShowMe(host, Me)
    End Sub

    ''' <summary>
    ''' A Nothing host is ignored silently. Settings are reloaded first so the manager sees current
    ''' configuration, and the screen closes only when the manager returns True.
    ''' </summary>
    Public Sub CheckIn(host As Host)
        If host Is Nothing Then Return

        VisitorApplication.Singleton.ReloadGlobalSettingsIfNeeded()
        VisitorApplication.Singleton.ReloadLocalSettingsIfNeeded()
        If _staffClockManager.CheckIn(host, VisitorApplication.Singleton.GlobalSettings, VisitorApplication.Singleton.LocalSettings) Then
            Me.NavigateBack()
        End If
    End Sub

    ''' <summary>
    ''' Same flow as CheckIn, but GDPR settings are also reloaded and passed to the manager.
    ''' </summary>
    Public Sub CheckOut(host As Host)
        If host Is Nothing Then Return

        VisitorApplication.Singleton.ReloadGlobalSettingsIfNeeded()
        VisitorApplication.Singleton.ReloadLocalSettingsIfNeeded()
        VisitorApplication.Singleton.ReloadGDPRSettingsIfNeeded()
        If _staffClockManager.CheckOut(host, VisitorApplication.Singleton.GlobalSettings, VisitorApplication.Singleton.LocalSettings, VisitorApplication.Singleton.GDPRSettings) Then
            Me.NavigateBack()
        End If
    End Sub

    ''' <summary>
    ''' The host is looked up from the raw text box text, and a Nothing result makes CheckIn do
    ''' nothing.
    ''' </summary>
    Private Sub btnCheckIn_Click(sender As Object, e As EventArgs)
        Dim host As Host = _staffClockManager.GetHostByIdNumber(txtEmployeeNo.Text)
        CheckIn(host)
    End Sub

    Private Sub btnCheckOut_Click(sender As Object, e As EventArgs)
        Dim host As Host = _staffClockManager.GetHostByIdNumber(txtEmployeeNo.Text)
        CheckOut(host)
    End Sub

    ''' <summary>
    ''' Details open only when the employee number matches a host.
    ''' </summary>
    Private Sub btnDetails_Click(sender As Object, e As EventArgs)
        Dim host As Host = _staffClockManager.GetHostByIdNumber(txtEmployeeNo.Text)
        If host IsNot Nothing Then
            ShowStaffDetails(host)
        End If
    End Sub

    ''' <summary>
    ''' Repeats ShowMe's mode check, so a call in select-employee mode leaves the text box alone.
    ''' Clearing and then showing the watermark restores the empty prompt.
    ''' </summary>
    Private Sub ClearUI()
        If _localSettings.StaffSignInFromEmployeeNumber Then
            txtEmployeeNo.Text = String.Empty
            txtEmployeeNo.ShowWatermarkText()
        End If
    End Sub
#End Region

End Class
