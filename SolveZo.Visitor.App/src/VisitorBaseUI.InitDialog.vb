' Builds the kiosk visitor form at startup: it settles which location the kiosk serves, reads the
' global, local and GDPR settings, and decides from them which panels, fields and devices are
' active. InitDialog runs in a fixed order. Settings and flags such as the prebook dropdown's
' visibility are fixed first, because later steps read them. Sizes and fonts are applied before
' field placement, and every sub-page is initialised before the start page is shown. The helper
' methods below look up a default host through a synchronous service session and write its name
' into the host field, and the RFID handler moves serial-port events onto the UI thread before
' showing the RFID dialog.
Imports Alnovik.BusinessServices
Imports Alnovik.ApplicationFramework
Imports Alnovik.ApplicationFramework.VisualButton
Imports Alnovik.ApplicationFramework.VisualPanel
Imports Alnovik.ApplicationFramework.PictureBox
Imports Alnovik.ApplicationFramework.LanguageUserControl
Imports System.Collections.Generic
Imports SolveZo.BusinessObjects
Imports SolveZo.Common
Imports SolveZo.BusinessServices
Imports System.Threading
Imports Camera_NET
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports Alnovik.ApplicationFramework.TabControl
Imports System.Linq
Imports DirectShowLib
Imports System.Windows


Partial Public Class VisitorBaseUI
    Inherits System.Windows.Forms.Form
    Implements CheckInCommand.ICheckinUI
#Region " Private Fields "

#End Region

#Region " Controls "

#End Region

    ''' <summary>
    ''' Runs for each ReceivedSerialData event of _rfidHandler, and is wired only once that field is
    ''' assigned in InitDialog. When called off the UI thread it re-invokes itself with the same id,
    ''' so the second pass lands in the Else branch. A null or empty id shows nothing.
    ''' </summary>
    Private Sub ShowRFIDDialog(ByVal rfidId As String) Handles _rfidHandler.ReceivedSerialData
        If InvokeRequired Then
            Dim d As New ShowRFIDDialogCallback(AddressOf ShowRFIDDialog)
            ' Invoke is synchronous, so the reading thread waits until the UI thread has handled
            ' the id.
            Invoke(d, New Object() {rfidId})
        Else ' InvokeRequired required compares the thread ID of the 
            ' calling thread to the thread ID of the creating thread. 
            ' If these threads are different, it returns true. 
            If Not String.IsNullOrEmpty(rfidId) Then
                _rfidDialog.SetText(rfidId)
                _rfidDialog.BringToFront()
                _rfidDialog.ShowDialog(_language)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Setup order matters here: later steps read flags and control visibility set by earlier ones,
    ''' for example cbPrebookedVisitors.Visible, which feeds the ID scan, UDF column, multi-login
    ''' and focus decisions.
    ''' </summary>
    Private Sub InitDialog()
        Me.Text = VisitorApplication.Singleton.ApplicationBrandName + VisitorApplication.Singleton.Resources.Strings.VisitorBaseUI_Text

        ' These settings are copied into fields once and read by the rest of the form.
        _GlobalSettings = VisitorApplication.Singleton.GlobalSettings
        _LocalSettings = VisitorApplication.Singleton.LocalSettings
        _mGDPRSettings = VisitorApplication.Singleton.GDPRSettings

        Dim locationList = VisitorApplication.Singleton.GetLocations()
        ' With several locations, a stored id that matches none leaves the kiosk unable to choose
        ' one, so the form is hidden (Opacity 0), a message is shown and the application exits.
        ' Example: three locations with ids 1, 2, 3 and a stored id of 7 cause the exit. With
        ' exactly one location, its id overwrites whatever was stored. With none, neither branch
        ' runs.
        If locationList.Count > 1 AndAlso Not locationList.Exists(Function(l) l.ID.Number = _LocalSettings.LocationId) Then
            Opacity = 0
            VisitorApplication.Singleton.Resources.ShowMessage(VisitorApplication.Singleton.Resources.Strings.VisitorBaseUI_msgMustSelectLocation, VisitorApplication.Singleton.Resources.Strings.LocationPage_msgLocation)

            Application.Exit()
            ' Leaves at once so no further setup runs while the application is shutting down.
            Exit Sub
        ElseIf locationList.Count = 1 Then
            _LocalSettings.LocationId = locationList(0).ID.Number
        End If


        ' When no screen settings exist for this location, a fresh instance carrying the location
        ' id is used, so the With block below never works on Nothing.
        _locationVisitorScreenSettings = _GlobalSettings.LocationVisitorScreen.Where(Function(l) l.LocationID = _LocalSettings.LocationId).FirstOrDefault()
        If _locationVisitorScreenSettings Is Nothing Then
            _locationVisitorScreenSettings = New LocationVisitorScreenSettings
            _locationVisitorScreenSettings.LocationID = _LocalSettings.LocationId
        End If
        _useTouchKeyboard = _LocalSettings.UseTouchKeybooard
        _kioskManager.SetKioskAccessability()
        With _GlobalSettings
            ' The prebook dropdown is hidden only when all four prebook options are off. Otherwise
            ' it keeps its designer visibility.
            If Not .ShowExistingPrebookedVisitor AndAlso
               Not .ShowNewPrebookedVisitor AndAlso
               Not .ShowPrebookDropDownAndSuggestPrebookedVisitor AndAlso
               Not .SelectFromPrebookedUsers Then
                _isShowPrebookDropdown = False
                lblPrebookedVisitors.Visible = False
                cbPrebookedVisitors.Visible = False
            End If
        End With
        ' The ID scan pipe is started only when the prebook dropdown is hidden.
        If _LocalSettings.ActivateIDScanFunctionAtKiosk AndAlso Not cbPrebookedVisitors.Visible Then
            InitIDScanPipeManager()
        End If

        Dim setting As New LocationVisitorScreenSettings
        For Each listSetting As LocationVisitorScreenSettings In _GlobalSettings.LocationVisitorScreen
            If Not listSetting Is Nothing Then
                Dim locationId As Long = listSetting.LocationID
                If _LocalSettings.LocationId = locationId Then
                End If
            End If
        Next

        ' The login pipe is started only for the PartialyByClient and Required login modes, and
        ' only when login is wanted at all.
        If _localSettings.IsShouldLogin Then
            If _localSettings.ShouldLog = SolveZoLocalSettings.ShouldLogin.PartialyByClient OrElse
               _localSettings.ShouldLog = SolveZoLocalSettings.ShouldLogin.Required Then
                InitPipeManager()
            End If
        End If
        If _localSettings.ActivateFingerPrintScannerAtKiosk Then
            _FingerpintManager = GetFingerprintScannerManager()

            ' Nothing when the scanner library could not be loaded; the kiosk is then closing.
            If _FingerpintManager IsNot Nothing Then
                AddHandler _FingerpintManager.ApplyScannedVisitor, AddressOf FingerpintManager_ApplyScannedVisitor
                ' The status icon and info panel appear only when the manager reports at least one
                ' device.
                _isShowFingerprintScannerStatus = _FingerpintManager.GetNumberOfDevice() > 0
                _picFingerPrintScannerStatus.Visible = _isShowFingerprintScannerStatus
                pnlFingerPrintScannerInfo.Visible = _isShowFingerprintScannerStatus
                SetFingerprintDeviceStatusImage()
            End If
        End If

        cmbHost.Visible = False
        ' Host suggestions are limited by the location's host filter list, and the combo box stays
        ' hidden.
        txtHostName.AddLocationHostFilterConditionList(_LocalSettings.HostFilterList)

        _kioskCacheRefreshSeconds = _GlobalSettings.KioskCacheRefreshSeconds

        ' The three cache threads are background threads, so they do not keep the process alive
        ' once the form closes. They start here, before the rest of the layout is done.
        threadVisitorCacheListUpdate = New Thread(AddressOf UpdateVisitorCacheList)
        threadVisitorCacheListUpdate.IsBackground = True
        threadVisitorCacheListUpdate.Start()

        threadCompanyCacheListUpdate = New Thread(AddressOf UpdateCompanyCacheList)
        threadCompanyCacheListUpdate.IsBackground = True
        threadCompanyCacheListUpdate.Start()

        threadHostCacheListUpdate = New Thread(AddressOf UpdateHostCacheList)
        threadHostCacheListUpdate.IsBackground = True
        threadHostCacheListUpdate.Start()

        ' UDF column 1 is hidden only when ID scan is active and neither the new-prebook nor the
        ' suggest-prebook option is on. Example: ID scan on with both options off hides the
        ' column, and ID scan off always shows it.
        pnlUDFColumn1.Visible = (Not _LocalSettings.ActivateIDScanFunctionAtKiosk OrElse _GlobalSettings.ShowNewPrebookedVisitor OrElse _GlobalSettings.ShowPrebookDropDownAndSuggestPrebookedVisitor)

        ' Multi-login starts true only when all six conditions are false, so any one of them turns
        ' it off.
        _isMultiLogin = (Not _LocalSettings.HideMultiLogin AndAlso
                        Not _LocalSettings.ActivateIDScanFunctionAtKiosk AndAlso
                        Not _GlobalSettings.ShowExistingPrebookedVisitor AndAlso
                        Not _GlobalSettings.SelectFromPrebookedUsersOnlySuggest AndAlso
                        Not _GlobalSettings.VisitorWillOnlyBeMatchedWithPrebookedVisitorsNoNewRegistration AndAlso
                        Not cbPrebookedVisitors.Visible)
        ' Without a start screen, a visible prebook dropdown forces multi-login on. Otherwise the
        ' value computed just above stands, and HideMultiLogin can still turn it off.
        If Not _LocalSettings.ActivateStartScreenAtKiosk AndAlso cbPrebookedVisitors.Visible Then
            _isMultiLogin = True
        Else
            _isMultiLogin = _isMultiLogin AndAlso Not _LocalSettings.HideMultiLogin
        End If
        'retrieve the factor value
        Call GetWindowsSizeFactor()

        With _locationVisitorScreenSettings
            ' With the standard webcam location, the logo moves down 30 px for Modest and 50 px
            ' for Small. Other control sizes keep its position.
            If .WebCamLocation = WebCameraLocationEnum.Standard Then
                'Move down based on Control Size selection in order to provide a space for WebCam
                Select Case _LocalSettings.ControlSizeAtKiosk
                    Case SolveZoLocalSettings.ControlSize.Modest
                        picLogo.Top += 30
                    Case SolveZoLocalSettings.ControlSize.Small
                        picLogo.Top += 50
                End Select
            End If


            ' Without a logo, the camera panel takes the hidden logo's top. With one, the image is
            ' resized to the picture box and the camera sits 8 px below it. Example: logo Top 40
            ' and Height 100 give pnlCam.Top = 148.
            If .CompanyLogo Is Nothing Then
                picLogo.Visible = False
                pnlCam.Top = picLogo.Top
            Else
                picLogo.Image = Helpers.ResizeImage(.CompanyLogo, picLogo.Width, picLogo.Height, True)
                pnlCam.Top = picLogo.Bottom + 8
            End If
            ' The camera panel takes the logo's left edge, keeping the Top set above.
            ' Manual alignment then overrides it with the configured coordinates.
            pnlCam.Left = picLogo.Left
            If _locationVisitorScreenSettings.WebCamAlignManual Then
                pnlCam.Location = New Point(_locationVisitorScreenSettings.LocationXWeb, _locationVisitorScreenSettings.LocationYWeb)
            End If
            ' The live view, the selected image and the DirectShow control are stacked at the
            ' panel origin with one shared size. The info label goes 8 px below them.
            camDirectShow.Location = New Point(0, 0)
            camView.Size = camDirectShow.Size
            camSelected.Size = camDirectShow.Size
            camView.Location = camDirectShow.Location
            camSelected.Location = camDirectShow.Location
            lblCamInfo.Location = camDirectShow.Location
            lblCamInfo.Top = camDirectShow.Bottom + 8

            pnlBack.ForeColor = .ForeColor.ActualColor

            ' Gradient uses both back colours and Image stretches the background image. Any other
            ' option changes only the fore colour set above, and Refresh repaints with the result.
            If .OptSetting = OptionEnum.Gradient Then
                pnlBack.PanelType = PanelTypeEnum.Gradient
                pnlBack.BackColor = .BackColor1.ActualColor
                pnlBack.GradientColor = .BackColor2.ActualColor
            ElseIf .OptSetting = OptionEnum.Image Then
                pnlBack.BackgroundImage = .BackImage
                pnlBack.BackgroundImageLayout = ImageLayout.Stretch
                pnlBack.PanelType = PanelTypeEnum.Streched
            End If
            pnlBack.Refresh()
        End With


        ' Field sizes, the language bar, the webcam and fonts are set up before
        ' InitFieldsLocation, so placement uses the final sizes.
        InitFieldSize()

        'Load the Language bar
        InitLanguageBar()

        ' The inline webcam view is skipped when the centred photo-with-retake mode is configured.
        If Not _localSettings.CenterdPhotoWithRetake Then InitWebcamView()
        InitFontSize()

        ' _initialize is true only for the length of this call, so code run inside it can tell it
        ' is the first layout pass.
        _initialize = True
        InitFieldsLocation("")
        _initialize = False

        ' The multi-login label takes the visitor name label's font family and size but keeps its
        ' own style.
        lblMultiLoginText.Font = New Font(lblVisitorName.Font.FontFamily, lblVisitorName.Font.Size, lblMultiLoginText.Font.Style, GraphicsUnit.Point, 0)
        InitFixedLables()
        'load visitor list
        InitVisitorList()
        With txtVisitorName
            ' InitWidth records each box's width as set by the layout steps above.
            .InitWidth = .Width
        End With
        txtVisitorCompany.InitWidth = txtVisitorCompany.Width
        With txtHostName
            .InitWidth = .Width
        End With
        If _LocalSettings.UseAutoSuggestHostListMaxValueAtKiosk Then
            ' One more row than configured is made visible. Example: a maximum of 5 gives
            ' MaxItemsVisible 6.
            txtHostName.MaxItemsVisible = _LocalSettings.AutoSuggestHostListMaxValueAtKiosk + 1
        End If


        ' Host picture search needs the option on, a visible host field and the courier module
        ' off.
        If _LocalSettings.UseHostPictureSearchAtKiosk AndAlso Not _LocalSettings.HideHostField AndAlso Not _LocalSettings.ActivateCourierSecurityModule Then
            AddHostImageSearch()
        End If

        InitClosePasswordPage()
        ' The PIN code page is needed for the PIN code module or the courier module. It is also
        ' needed when ID scan, the other-scan type, booking ID format and an other-scan type value
        ' of 5 all hold together.
        If _localSettings.ActivateGetPinCodeSecurityModule OrElse _localSettings.ActivateCourierSecurityModule OrElse (_LocalSettings.ActivateIDScanFunctionAtKiosk AndAlso
                                      _LocalSettings.ActiveOtherScanIdType AndAlso
                                      _globalSettings.BookingIDFormat AndAlso
                                      _LocalSettings.ActiveOtherScanIdTypeValueInt = 5) Then
            InitPINCodepage()
        End If
        If _localSettings.ActivateVisitorLoginFunctionAtKiosk AndAlso _localSettings.ActivateCovidPassCheckAtKiosk Then
            InitCovidPassCheck()
        End If
        If _LocalSettings.ActivateQueueModule AndAlso _localSettings.ActivateVisitQueueModule Then
            InitVisitQueueTicketUi()
        End If

        If _LocalSettings.ActivateWebSiteKiosk Then
            InitWebBrowserUi()
        End If


        ' Exit For makes sure the logo login UI is initialised once, as soon as any list value
        ' carries a logo.
        For Each us As UserDefinedListValue In VisitorApplication.Singleton.GlobalSettings.UserDefinedFields.ListField1.List.Values
            If Not us.Logoimage Is Nothing Then
                InitLoginWithLogoUI()
                Exit For
            End If
        Next
        ' In touch mode, either the built-in keyboard is created or screen-keyboard events are
        ' attached to the controls. The mouse pointer is hidden only in touch mode.
        If _useTouchKeyboard Then
            If _LocalSettings.UseInbuiltKeybooard Then
                CreateVirtualKeyboard()
            Else
                CreateScreenKeyboardEvent(Me)
            End If
            If _LocalSettings.IsHideMousePointer Then
                Cursor.Hide()
            End If

        End If
        SetFirstLanguage()
        ' The numeric layout is chosen after SetFirstLanguage, and only with the built-in touch
        ' keyboard.
        If (_useTouchKeyboard AndAlso _localSettings.UseInbuiltKeybooard AndAlso _LocalSettings.DefaultNumericKeyboardAtKiosk) Then
            Keyboard_ChangeKeyboard(TouchKeyboard.KeyboardTypes.Numeric)
        End If
        UpdateSurveyCacheList()
        InitPrebookedVisitors()
        CreateControlEvent(Me)

        ' Focus goes to the prebook dropdown when it is shown, otherwise to the first control in
        ' the configured order.
        If cbPrebookedVisitors.Visible Then
            cbPrebookedVisitors.Focus()
        Else
            FocusFirstControlFromOrder()
        End If
        ' A hidden host field is filled with the configured host.
        If _LocalSettings.HideHostField Then
            SetDefaultHost()
        End If
        pnlMultiLogin.Visible = _IsMultiLogin
        btnCheckout.Visible = _LocalSettings.ActivateManuallySignOutAtKiosk
        btnClearform.Visible = _LocalSettings.ShowClearformBtnAtKiosk

        ' Panel size depends on the control size. Width is the UDF column width plus 480, 390, 300
        ' or 125, and height adds 0, 15, 17 or 12 to the name label height. Example: Small with a
        ' 400 px column gives a width of 525. The checkbox image is square at the label height and
        ' sits 7 px below chkMultiLogin, or 17 px at font size 28 and above. Control sizes not
        ' listed leave the panel's size as designed.
        If pnlMultiLogin.Visible Then
            picChkMultipleLogin.Image = Global.SolveZo.Visitor.App.My.Resources.checkbox_unchecked
            picChkMultipleLogin.Left = chkMultiLogin.Left - 1
            picChkMultipleLogin.BackColor = Color.White
            Select Case _LocalSettings.ControlSizeAtKiosk
                Case SolveZoLocalSettings.ControlSize.Original
                    pnlMultiLogin.Size = New Size(pnlUDFColumn1.Width + 480, lblVisitorName.ClientSize.Height)
                    picChkMultipleLogin.Width = lblMultiLoginText.Height

                    If _locationVisitorScreenSettings.FontSize >= 28 Then
                        picChkMultipleLogin.Top = chkMultiLogin.Top + 7 + 10
                    Else
                        picChkMultipleLogin.Top = chkMultiLogin.Top + 7
                    End If

                    lblMultiLoginText.Left = picChkMultipleLogin.Width + 2
                Case SolveZoLocalSettings.ControlSize.Interactive
                    pnlMultiLogin.Size = New Size(pnlUDFColumn1.Width + 390, lblVisitorName.ClientSize.Height + 15)
                    picChkMultipleLogin.Width = lblMultiLoginText.Height

                    If _locationVisitorScreenSettings.FontSize >= 28 Then
                        picChkMultipleLogin.Top = chkMultiLogin.Top + 7 + 10
                    Else
                        picChkMultipleLogin.Top = chkMultiLogin.Top + 7
                    End If

                    lblMultiLoginText.Left = picChkMultipleLogin.Width + 2
                Case SolveZoLocalSettings.ControlSize.Modest
                    pnlMultiLogin.Size = New Size(pnlUDFColumn1.Width + 300, lblVisitorName.ClientSize.Height + 17)
                    picChkMultipleLogin.Width = lblMultiLoginText.Height
                    If _locationVisitorScreenSettings.FontSize >= 28 Then
                        picChkMultipleLogin.Top = chkMultiLogin.Top + 7 + 10
                    Else
                        picChkMultipleLogin.Top = chkMultiLogin.Top + 7
                    End If
                    lblMultiLoginText.Left = picChkMultipleLogin.Width + 2
                Case SolveZoLocalSettings.ControlSize.Small
                    pnlMultiLogin.Size = New Size(pnlUDFColumn1.Width + 125, lblVisitorName.ClientSize.Height + 12)
                    picChkMultipleLogin.Width = lblMultiLoginText.Height

                    If _locationVisitorScreenSettings.FontSize >= 28 Then
                        picChkMultipleLogin.Top = chkMultiLogin.Top + 7 + 10
                    Else
                        picChkMultipleLogin.Top = chkMultiLogin.Top + 7
                    End If

                    lblMultiLoginText.Left = picChkMultipleLogin.Width + 2
            End Select
            lblMultiLoginText.Top = picChkMultipleLogin.Top

            picChkMultipleLogin.Height = lblMultiLoginText.Height

            lblMultiLoginText.BringToFront()
            picChkMultipleLogin.BringToFront()
        End If

        SynchControls()
        '---Bewator--- 
        If (VisitorApplication.Singleton.IsBewatorActivated AndAlso _LocalSettings.BewatorSettings.IsEnable) Then
            ' Assigning the WithEvents field connects ShowRFIDDialog. The COM port and the dialog
            ' are created only when the RFID reader is enabled.
            _rfidHandler = New RFIDHandler
            If _LocalSettings.BewatorSettings.IsRFIDReaderEnable Then
                _rFIDHandler.InitScannerCOMPORT()

                _rfidDialog = New RFIDDialog()

            End If
        End If
        '----------
        InitStartPage()
        InitStaffLogon()
        InitEmergencyExitMap()
        InitSignoutPage()
        InitGDPR()
        InitHelpMessage()
        InitQueueVisitor()
        InitQRCodeGuidepage()
        ' The "ID exists" label sits level with the ID number field, 10 px to its right.
        lblIDNumberIsExist.Top = udfVisitorIDNumber.Top
        lblIDNumberIsExist.Left = udfVisitorIDNumber.Right + 10
        LoadVisitorInfo()

        ' The visitor access group id and name are stored only with passage integration on, the
        ' HttpRCO model, HTTP RCO enabled and an access group configured.
        If VisitorApplication.Singleton.GlobalSettings.PassageSystemSetting.IsPassageSystemIntegrationOn Then
            If VisitorApplication.Singleton.GlobalSettings.PassageSystemSetting.PassageSystemModelType = PassageSystemSettings.PassageSystemModelTypes.HttpRCO Then
                If VisitorApplication.Singleton.GlobalSettings.RcoRCardM5SystemSetting.httpRcoEnable AndAlso _globalSettings.RcoRCardM5SystemSetting.AccessGroupOfVisitor IsNot Nothing Then
                    _accessgroupvisitorid = _globalSettings.RcoRCardM5SystemSetting.AccessGroupOfVisitor.Id
                    _accessgroupvisitorname = _globalSettings.RcoRCardM5SystemSetting.AccessGroupOfVisitor.Name
                End If
            End If
        End If

        ' These labels use a fixed Arial 12 bold whatever the configured font. The GDPR label gets
        ' 18 pt for text of four characters or fewer, otherwise 16 pt.
        lblEmergencyExitMap.Font = New Font("Arial", 12, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        lblStaffLogin.Font = New Font("Arial", 12, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        lblQueueVisitor.Font = New Font("Arial", 12, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        lblSkypeCall.Font = New Font("Arial", 12, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        If lblGDPRText.Text.Length <= 4 Then
            lblGDPRText.Font = New Font("Arial", 18, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        Else
            lblGDPRText.Font = New Font("Arial", 16, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        End If
        lblHelpMessage.Font = New Font("Arial", 12, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))

        ' The visitor login page is enabled by the login function, or by the courier module when
        ' the courier PIN module is off.
        SetVisitorLoginPage(_LocalSettings.ActivateVisitorLoginFunctionAtKiosk OrElse (_LocalSettings.ActivateCourierSecurityModule AndAlso Not _LocalSettings.ActivateCourierPinCodeSecurityModule))
        ShowStartPage(True)

        ' With no start screen, login active and list field 1 active, the logo page opens straight
        ' away if any list value has a logo.
        If Not _LocalSettings.ActivateStartScreenAtKiosk AndAlso _LocalSettings.ActivateVisitorLoginFunctionAtKiosk AndAlso VisitorApplication.Singleton.GlobalSettings.UserDefinedFields.ListField1.Active Then

            For Each us As UserDefinedListValue In VisitorApplication.Singleton.GlobalSettings.UserDefinedFields.ListField1.List.Values
                If Not us.Logoimage Is Nothing Then
                    ShowLogoPage()
                    Exit For
                End If
            Next

        End If

        HideFromStartUDF()
        ShowLeftIconPanel()
        UpdateStatusLabels()
        'lblSyncStatus   
        Select Case _LocalSettings.ControlSizeAtKiosk
            Case SolveZoLocalSettings.ControlSize.Small
                lblSyncStatus.Top = lblSyncStatus.Top - 10
            Case SolveZoLocalSettings.ControlSize.Modest
                lblSyncStatus.Top = lblSyncStatus.Top - 8
            Case SolveZoLocalSettings.ControlSize.Interactive
                lblSyncStatus.Top = lblSyncStatus.Top - 6
            Case Else
                lblSyncStatus.Top = lblSyncStatus.Top - 4
        End Select

        ' The "/" division gives a Double that is rounded to even when assigned to the Integer
        ' Left. Example: a form width of 1281 and a label width of 200 give 540.5, which rounds to
        ' 540.
        lblSyncStatus.Left = (Me.Width - lblSyncStatus.Width) / 2
        picSyncStatus.Left = lblSyncStatus.Left - picSyncStatus.Width - 5
    End Sub
    ''' <summary>
    ''' Looks up the host whose id is HideHostID through a synchronous service call. If no host is
    ''' found, the text box keeps its current text.
    ''' </summary>
    Private Sub SetDefaultHost()
        Dim session As New ServiceSession
        Dim getListOptions As New IHostServices.GetListOptions

        Dim busHostGet As New BsHostGet(_localSettings.HideHostID, getListOptions)

        session.ExecuteService(busHostGet)

        Dim result As Host = busHostGet.Result

        If Not result Is Nothing Then

            txtHostName.Text = result.FullName
        End If
    End Sub

    ''' <summary>
    ''' Works like SetDefaultHost but uses the courier default host id, converted to Int64.
    ''' </summary>
    Private Sub SetDefaultHostCourier()
        Dim session As New ServiceSession
        Dim getListOptions As New IHostServices.GetListOptions

        Dim busHostGet As New BsHostGet(Convert.ToInt64(_localSettings.DefaultHostIdCourierVisitor), getListOptions)

        session.ExecuteService(busHostGet)

        Dim result As Host = busHostGet.Result

        If Not result Is Nothing Then

            txtHostName.Text = result.FullName
        End If
    End Sub
    ''' <summary>
    ''' The host is filled, and _IsUDFDefaultHost set, only when the filter matches exactly one
    ''' host. Zero or several matches leave both the field and the flag unchanged. The flag is never
    ''' reset here.
    ''' </summary>
    Private Sub SetDefaultHostForUDF(ByVal udffilter As String)
        Dim session As New ServiceSession
        Dim getListOptions As New IHostServices.GetListOptions

        Dim busHostGet As New BsHostGetSearchDoorFilterList(getListOptions, udffilter)

        session.ExecuteService(busHostGet)

        Dim result As Host.List = busHostGet.Result

        If Not result Is Nothing Then
            If result.Count = 1 Then
                txtHostName.Text = result(0).FullName
                _IsUDFDefaultHost = True
            End If

        End If
    End Sub
    ''' <summary>
    ''' Builds a fixed 332x363 scrolling panel placed 20 px from pnlBack's right edge. Its top adds
    ''' the emergency label height, a flag row height, the suggestion label height and 100. The flag
    ''' row counts only when flags show on all screens, at 36 times the size factor. Example: a
    ''' factor of 1.5 gives 54.
    ''' </summary>
    Private Sub AddHostImageSearch()
        Dim lblEmergencyExitMapHeight As Integer = 0

        If _locationVisitorScreenSettings.FlagLocation = FlagLocationEnum.AllScreen Then
            lblEmergencyExitMapHeight = New Size(CInt(46 * GetWindowsSizeFactor()), CInt(36 * GetWindowsSizeFactor())).Height
        End If

        _flpHostImage.AutoScroll = True
        _flpHostImage.Size = New Size(332, 363)

        _flpHostImage.BackColor = Color.Transparent
        _flpHostImage.Left = pnlBack.Right - _flpHostImage.Width - 20
        _flpHostImage.Top = lblEmergency.Height + lblEmergencyExitMapHeight + lblHostImageSuggestion.Height + 100
        _flpHostImage.Visible = False
        ' The suggestion label sits just above the panel and overlaps it by 5 px. Both start
        ' hidden.
        lblHostImageSuggestion.Location = New Point(_flpHostImage.Left, _flpHostImage.Top - lblHostImageSuggestion.Height + 5)
        lblHostImageSuggestion.Visible = False

        pnlBack.Controls.Add(_flpHostImage)



        AddHostImage()
    End Sub

    ''' <summary>
    ''' Name and company autofill is switched on for the visitor name box only when IsAutoFillEnable
    ''' returns true. Otherwise nothing changes.
    ''' </summary>
    Private Sub InitVisitorList()

        If IsAutoFillEnable() Then ' update visitor autofill cache (name and company full caches)
            txtVisitorName.UseAutoFillNameCompnay = True
            txtVisitorName.UseAutoFill = True

        End If

    End Sub

End Class
