' Builds the kiosk form's input aids: the touch keyboards, the system touch keyboard, fingerprint
' scanning and barcode and ID scan listeners. The system touch keyboard is wired by
' CreateScreenKeyboardEvent, which walks the control tree so text fields open it on click and
' every named control closes it on focus. A fingerprint capture runs in a dialog from a library
' loaded at run time, and its result goes back to the long-lived _fingerpintManager, whose flag
' drives the status image. A barcode scan arrives as a string on a named pipe and is moved to the
' UI thread. It is then resolved to a visit occasion through the occasion service and written into
' the form's fields, and in one login mode the check-in is accepted automatically. Both scan paths
' end in SelectNextEmptyControl, which relies on _listOfControl being in the intended tab order.
Imports FenmevanApplication
Imports System.Drawing.Bitmap
Imports System.Drawing
Imports System.Resources
Imports System.Reflection
Imports System.Runtime.InteropServices
Imports Alnovik.Common
Imports Alnovik.ApplicationFramework
Imports SolveZo.Common
Imports SolveZo.Common.CheckinUIResources
Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices
Imports Alnovik.BusinessServices
Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Deployment.Application
Imports FenmevanApplication.TouchKeyboard.LayoutTypes
Imports System.IO.Ports
Imports System.Management

Partial Public Class VisitorBaseUI
    Inherits System.Windows.Forms.Form

#Region "Screen Keyboard"
    ''' <summary>
    ''' Ceates and set propertities for virtual keyboard.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CreateVirtualKeyboard()
        ' Both settings must be on; otherwise no touch keyboard is built here and the keyboard
        ' fields keep whatever value they already had. Each layout gets an identical control,
        ' added hidden to pnlBack, so switching language only means toggling Visible on a
        ' ready-made keyboard.
        If _localSettings.UseTouchKeybooard AndAlso _localSettings.UseInbuiltKeybooard Then
            ' The size of the primary screen is used, not the form's or pnlBack's, so on a machine
            ' with several screens the placement follows the primary one.
            Dim screen_width As Integer = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width
            Dim screen_height As Integer = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height

            'English keyBoard
            _engKeyboard = New TouchKeyboard(TouchKeyboard.LayoutTypes.English, _localSettings, _globalSettings)
            _engKeyboard.BackColor = Color.Transparent
            _engKeyboard.AutoScaleMode = AutoScaleMode.None
            Me.pnlBack.Controls.Add(_engKeyboard)
            _engKeyboard.BringToFront()
            ' Location is relative to pnlBack and is worked out after the control is added, using
            ' its Width and Height at that moment. Example: on a 1920x1080 screen, a 1000x300
            ' keyboard with KeyboardBottomLocationY 40 gets X = 960 - 500 = 460 and Y = 1080 - 300
            ' - 40 = 740. The "/" gives a Double that is narrowed to Integer for Point, so odd
            ' widths are rounded.
            _engKeyboard.Location = New System.Drawing.Point((screen_width / 2 - _engKeyboard.Width / 2), screen_height - _engKeyboard.Height - _localSettings.KeyboardBottomLocationY)
            ' Starts hidden; it is made visible only when a text field needs this layout.
            _engKeyboard.Visible = False

            'Swedish keyBoard
            _sweKeyboard = New TouchKeyboard(TouchKeyboard.LayoutTypes.Swedish, _localSettings, _globalSettings)
            _sweKeyboard.BackColor = Color.Transparent
            _sweKeyboard.AutoScaleMode = AutoScaleMode.None
            Me.pnlBack.Controls.Add(_sweKeyboard)
            _sweKeyboard.BringToFront()
            _sweKeyboard.Location = New System.Drawing.Point((screen_width / 2 - _sweKeyboard.Width / 2), screen_height - _sweKeyboard.Height - _localSettings.KeyboardBottomLocationY)
            _sweKeyboard.Visible = False

            'Norway keyBoard
            _norwayKeyboard = New TouchKeyboard(TouchKeyboard.LayoutTypes.Norway, _localSettings, _globalSettings)
            _norwayKeyboard.BackColor = Color.Transparent
            _norwayKeyboard.AutoScaleMode = AutoScaleMode.None
            Me.pnlBack.Controls.Add(_norwayKeyboard)
            _norwayKeyboard.BringToFront()
            _norwayKeyboard.Location = New System.Drawing.Point((screen_width / 2 - _norwayKeyboard.Width / 2), screen_height - _norwayKeyboard.Height - _localSettings.KeyboardBottomLocationY)
            _norwayKeyboard.Visible = False

            'denmark keyBoard
            _denmarkKeyboard = New TouchKeyboard(TouchKeyboard.LayoutTypes.Denmark, _localSettings, _globalSettings)
            _denmarkKeyboard.BackColor = Color.Transparent
            _denmarkKeyboard.AutoScaleMode = AutoScaleMode.None
            Me.pnlBack.Controls.Add(_denmarkKeyboard)
            _denmarkKeyboard.BringToFront()
            _denmarkKeyboard.Location = New System.Drawing.Point((screen_width / 2 - _denmarkKeyboard.Width / 2), screen_height - _denmarkKeyboard.Height - _localSettings.KeyboardBottomLocationY)
            _denmarkKeyboard.Visible = False

            'Germany keyboard
            _germanyKeyboard = New TouchKeyboard(TouchKeyboard.LayoutTypes.Germany, _localSettings, _globalSettings)
            _germanyKeyboard.BackColor = Color.Transparent
            _germanyKeyboard.AutoScaleMode = AutoScaleMode.None
            Me.pnlBack.Controls.Add(_germanyKeyboard)
            _germanyKeyboard.BringToFront()
            _germanyKeyboard.Location = New System.Drawing.Point((screen_width / 2 - _germanyKeyboard.Width / 2), screen_height - _germanyKeyboard.Height - _localSettings.KeyboardBottomLocationY)
            _germanyKeyboard.Visible = False

            'Austria keyboard
            _austriaKeyboard = New TouchKeyboard(TouchKeyboard.LayoutTypes.Austria, _localSettings, _globalSettings)
            _austriaKeyboard.BackColor = Color.Transparent
            _austriaKeyboard.AutoScaleMode = AutoScaleMode.None
            Me.pnlBack.Controls.Add(_austriaKeyboard)
            _austriaKeyboard.BringToFront()
            _austriaKeyboard.Location = New System.Drawing.Point((screen_width / 2 - _austriaKeyboard.Width / 2), screen_height - _austriaKeyboard.Height - _localSettings.KeyboardBottomLocationY)
            _austriaKeyboard.Visible = False

            'Polish keyboard
            _polishKeyboard = New TouchKeyboard(TouchKeyboard.LayoutTypes.Polish, _localSettings, _globalSettings)
            _polishKeyboard.BackColor = Color.Transparent
            _polishKeyboard.AutoScaleMode = AutoScaleMode.None
            Me.pnlBack.Controls.Add(_polishKeyboard)
            _polishKeyboard.BringToFront()
            _polishKeyboard.Location = New System.Drawing.Point((screen_width / 2 - _polishKeyboard.Width / 2), screen_height - _polishKeyboard.Height - _localSettings.KeyboardBottomLocationY)
            _polishKeyboard.Visible = False

            'Finnish keyboard
            _finnishKeyboard = New TouchKeyboard(TouchKeyboard.LayoutTypes.Finnish, _localSettings, _globalSettings)
            _finnishKeyboard.BackColor = Color.Transparent
            _finnishKeyboard.AutoScaleMode = AutoScaleMode.None
            Me.pnlBack.Controls.Add(_finnishKeyboard)
            _finnishKeyboard.BringToFront()
            _finnishKeyboard.Location = New System.Drawing.Point((screen_width / 2 - _finnishKeyboard.Width / 2), screen_height - _finnishKeyboard.Height - _localSettings.KeyboardBottomLocationY)
            _finnishKeyboard.Visible = False

            ' Latvian keyboard
            _latvianKeyboard = New TouchKeyboard(TouchKeyboard.LayoutTypes.Latvian, _localSettings, _globalSettings)
            _latvianKeyboard.BackColor = Color.Transparent
            _latvianKeyboard.AutoScaleMode = AutoScaleMode.None
            Me.pnlBack.Controls.Add(_latvianKeyboard)
            _latvianKeyboard.BringToFront()
            _latvianKeyboard.Location = New System.Drawing.Point((screen_width / 2 - _latvianKeyboard.Width / 2), screen_height - _latvianKeyboard.Height - _localSettings.KeyboardBottomLocationY)
            _latvianKeyboard.Visible = False

            ' Estonia keyboard
            _estoniaKeyboard = New TouchKeyboard(TouchKeyboard.LayoutTypes.Estonia, _localSettings, _globalSettings)
            _estoniaKeyboard.BackColor = Color.Transparent
            _estoniaKeyboard.AutoScaleMode = AutoScaleMode.None
            Me.pnlBack.Controls.Add(_estoniaKeyboard)
            _estoniaKeyboard.BringToFront()
            _estoniaKeyboard.Location = New System.Drawing.Point((screen_width / 2 - _estoniaKeyboard.Width / 2), screen_height - _estoniaKeyboard.Height - _localSettings.KeyboardBottomLocationY)
            _estoniaKeyboard.Visible = False

            ' Italian keyboard
            _italianKeyboard = New TouchKeyboard(TouchKeyboard.LayoutTypes.Italian, _localSettings, _globalSettings)
            _italianKeyboard.BackColor = Color.Transparent
            _italianKeyboard.AutoScaleMode = AutoScaleMode.None
            Me.pnlBack.Controls.Add(_italianKeyboard)
            _italianKeyboard.BringToFront()
            _italianKeyboard.Location = New System.Drawing.Point((screen_width / 2 - _italianKeyboard.Width / 2), screen_height - _italianKeyboard.Height - _localSettings.KeyboardBottomLocationY)
            _italianKeyboard.Visible = False

            'Numeric keyboard
            _numKeyboard = New TouchKeyboard(TouchKeyboard.LayoutTypes.Numeric, _localSettings, _globalSettings)
            _numKeyboard.BackColor = Color.Transparent
            _numKeyboard.AutoScaleMode = AutoScaleMode.None
            Me.pnlBack.Controls.Add(_numKeyboard)
            _numKeyboard.BringToFront()
            _numKeyboard.Location = New System.Drawing.Point((screen_width / 2 - _numKeyboard.Width / 2), screen_height - _numKeyboard.Height - _localSettings.KeyboardBottomLocationY)
            _numKeyboard.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Walks the control tree depth-first from parentCtr. A control with an empty Name is skipped
    ''' together with its whole subtree. Handlers are added without being removed, so calling this
    ''' twice on the same tree makes each handler run twice per event.
    ''' </summary>
    Private Sub CreateScreenKeyboardEvent(parentCtr As Control)
        For Each ctr As Control In parentCtr.Controls
            If ctr.Name <> "" Then
                ' Only plain TextBoxes and user-defined fields whose Field is a text field count
                ' as text entry. They open the system keyboard on click and close it on focus.
                ' Because focus normally comes before MouseClick in WinForms, clicking such a
                ' field closes the keyboard and then opens it again.
                If TypeOf ctr Is TextBox OrElse (TypeOf ctr Is UserDefinedFieldControl AndAlso TypeOf CType(ctr, UserDefinedFieldControl).Field Is UserDefinedTextField) Then
                    AddHandler ctr.MouseClick, New System.Windows.Forms.MouseEventHandler(AddressOf Me.ViewKeyboard_MouseClick)
                    AddHandler ctr.GotFocus, New System.EventHandler(AddressOf Me.CloseScreenKeyboard_GotFocus)
                Else
                    ' Every other named control only closes the keyboard, so moving focus to a
                    ' button or list hides it.
                    AddHandler ctr.GotFocus, New System.EventHandler(AddressOf Me.CloseScreenKeyboard_GotFocus)
                End If
                ' Runs for text fields as well, so named children inside composite controls are
                ' also wired.
                CreateScreenKeyboardEvent(ctr)
            End If
        Next
    End Sub

    Private Sub ViewKeyboard_MouseClick(sender As Object, e As MouseEventArgs)
        ShowMicrosoftKeyboard()
    End Sub

    Private Sub ViewKeyboard_GotFocus(sender As Object, e As EventArgs)
        ShowMicrosoftKeyboard()
    End Sub

    Private Sub ShowMicrosoftKeyboard()
        ' The path is built from the system drive root: a SystemDirectory of "C:\Windows\system32"
        ' gives root "C:\" and so "C:\Program Files\Common Files\Microsoft Shared\ink\TabTip.exe".
        ' Process.Start throws if that file is absent, and each call starts the executable again.
        System.Diagnostics.Process.Start(System.IO.Path.GetPathRoot(Environment.SystemDirectory) + "Program Files\Common Files\Microsoft Shared\ink\TabTip.exe")
    End Sub

    Private Sub CloseScreenKeyboard_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Runs when touch-keyboard use is on or when any TabTip process exists, so a keyboard
        ' opened by a click is still closed even with _useTouchKeyboard off.
        If _useTouchKeyboard OrElse IsTabTipRunning() Then
            Dim WM_SYSCOMMAND As UInteger

            ' The keyboard's window is found by its window class name, not by its title.
            Dim handle As IntPtr = FindWindow("IPTip_Main_Window", Nothing)
            WM_SYSCOMMAND = &H112
            Dim SC_CLOSE As Integer = &HF060
            ' WM_SYSCOMMAND with SC_CLOSE (&H112, &HF060) asks the window to close as if its close
            ' button were pressed. PostMessage only queues the request and returns without
            ' waiting.
            PostMessage(handle, WM_SYSCOMMAND, SC_CLOSE, 0)
        End If
    End Sub

    ''' <summary>
    ''' Returns True when WMI reports no Win32_Keyboard device, meaning a screen keyboard is wanted.
    ''' For example, one attached keyboard gives Count 1 and so False. Any failure of the WMI query
    ''' is treated as "no keyboard" and also gives True.
    ''' </summary>
    Private Function UseScreenKeyboard() As Boolean
        Try
            Dim query As New ManagementObjectSearcher("root\CIMV2", "SELECT * FROM Win32_Keyboard")
            Return (query.Get().Count() <= 0)
        Catch ex As Exception
            Return True
        End Try
    End Function

    Private Function IsTabTipRunning() As Boolean
        ' The process name is matched without the ".exe" extension, and an instance in any session
        ' counts.
        Dim processes() As Process = Process.GetProcessesByName("TabTip")
        If processes.Length > 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Selects Next Empty field on which mouse cursor will be focused on.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SelectNextEmptyControl()
        ' Scans _listOfControl in list order and selects the first control judged empty; btnAccept
        ' gets focus only when none is.
        Dim bHasEmptyControl As Boolean = False
        For Each ctl As Control In _listOfControl
            ' Mandatory user defined fields
            If TypeOf ctl Is SolveZo.Common.UserDefinedFieldControl Then
                Dim UcUDF As UserDefinedFieldControl = CType(ctl, UserDefinedFieldControl)
                ' A user-defined text field counts as empty only when its Text is exactly empty,
                ' so whitespace counts as filled here. User-defined fields that are neither text
                ' nor list fields are never selected.
                If TypeOf (UcUDF.Field) Is UserDefinedTextField AndAlso UcUDF.Text = String.Empty Then
                    ctl.Select()
                    bHasEmptyControl = True
                    Exit For
                ElseIf TypeOf (UcUDF.Field) Is UserDefinedListField Then
                    ' A list field is empty when nothing is chosen (SelectedIndex -1).
                    If UcUDF.SelectedIndex = -1 Then
                        ctl.Select()
                        bHasEmptyControl = True
                        Exit For
                    End If
                End If
            Else
                ' Ordinary controls are trimmed first, so a field holding only spaces is treated
                ' as empty.
                If ctl.Text.Trim = String.Empty Then
                    ctl.Select()
                    bHasEmptyControl = True
                    Exit For
                End If
            End If
        Next
        If bHasEmptyControl = False Then
            btnAccept.Select()
        End If
    End Sub
#End Region

#Region "Fingerprint Scanner"
    Public Function GetFingerprintScannerManager() As IFingerprintScannerManager
        Try
            ' The library is loaded from the folder of the running assembly, not from the current
            ' directory.
            Dim assembly As System.Reflection.Assembly = System.Reflection.Assembly.LoadFrom(System.IO.Path.Combine(System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location), "SolveZo.FingerprintScannerManager.dll"))
            ' The class name is built from the loaded assembly's simple name, giving
            ' "SolveZo.FingerprintScannerManager.FingerprintScannerManagerUI"; renaming the
            ' DLL's assembly changes the type looked up.
            Dim className As String = assembly.GetName().Name & ".FingerprintScannerManagerUI"
            ' CreateInstance gives Nothing when the type is not found, and CType of Nothing
            ' returns Nothing, so that case reaches Return Nothing without a message. A found type
            ' that does not implement IFingerprintScannerManager throws InvalidCastException
            ' instead and takes the catch path.
            Dim createdObj As Object = assembly.CreateInstance(className)
            Return CType(createdObj, IFingerprintScannerManager)
        Catch ex As Exception

            ' The message includes the full exception text. Accessibility settings are then
            ' restored before the application is asked to exit.
            VisitorApplication.Singleton.Resources.ShowMessage("You need to install Fingerprint scanner drivers " + Environment.NewLine + ex.ToString, "Fingerprint Scanner")
            _kioskManager.RestoreAccessability()
            ' Application.Exit closes the forms and returns, so execution continues to Return
            ' Nothing and callers must handle a Nothing result.
            Application.Exit()
        End Try

        Return Nothing

    End Function

    ''' <summary>
    ''' Returns True only when the kiosk setting is on and the dialog captured a finger image. With
    ''' the setting off it returns False and leaves FingerPrintScanFlag unchanged.
    ''' </summary>
    Private Function ScanFingerImage() As Boolean
        Dim stopFlag As Boolean = False
        ' The long-lived manager's scan is stopped before the dialog and started again afterwards,
        ' even when the setting is off. A new dialog object comes from
        ' GetFingerprintScannerManager on each call.
        _fingerpintManager.StopScan()
        If _localSettings.ActivateFingerPrintScannerAtKiosk Then
            Dim frmFingerpintManager As IFingerprintScannerManager = GetFingerprintScannerManager()
            ' The second argument lets the visitor skip the scan only when scanning is not
            ' mandatory.
            ' Nothing when the scanner library could not be loaded: no finger is captured.
            If frmFingerpintManager IsNot Nothing Then frmFingerpintManager.RunAsDialog(_language, Not (_localSettings.IsFingerPrintScanMandatory), _localSettings.SecondsToShowFingerPrintScanner)

            ' On success the captured template and flag are copied into the long-lived manager, so
            ' later matching and SetFingerprintDeviceStatusImage see this capture.
            If frmFingerpintManager IsNot Nothing AndAlso frmFingerpintManager.FingerPrintScanFlag = FingerPrintScanFlags.CapturedFingerImage Then
                _fingerpintManager.FingerprintTemplate = frmFingerpintManager.FingerprintTemplate
                _fingerpintManager.FingerPrintScanFlag = FingerPrintScanFlags.CapturedFingerImage
                stopFlag = True
            Else
                ' Any other outcome, including a dialog that could not be created, is recorded as
                ' FailCaptureFingerImage, which SetFingerprintDeviceStatusImage shows as the fail
                ' image.
                _fingerpintManager.FingerPrintScanFlag = FingerPrintScanFlags.FailCaptureFingerImage
                stopFlag = False
            End If
        End If
        _fingerpintManager.StartScan()

        Return stopFlag
    End Function

    ''' <summary>
    ''' Runs when the fingerprint manager reports a visitor. The status image is updated even when
    ''' mVisitor is Nothing, and focus always moves to the next empty field afterwards.
    ''' </summary>
    Public Sub FingerpintManager_ApplyScannedVisitor(mVisitor As BusinessObjects.Visitor) Implements CheckInCommand.ICheckinUI.FingerpintManager_ApplyScannedVisitor
        SetFingerprintDeviceStatusImage()
        If mVisitor IsNot Nothing Then
            'get visitor info which is from fingerprint manager
            txtVisitorName.Text = mVisitor.FullName
            txtVisitorCompany.Text = mVisitor.Company
            udfVisitorIDNumber.Text = mVisitor.VisitorIDNumber
            udfVisitorTelephone.Text = mVisitor.Phone
            udfVisitorCellPhone.Text = mVisitor.CellPhone
            udfVisitorEmail.Text = mVisitor.Email
            udfVisitorDescription.Text = mVisitor.Description
            udfVisitorDepartment.Text = mVisitor.Department
            udfVisitorLocation.Text = mVisitor.Location
            udfVisitorCitizenship.Text = mVisitor.Citizenship
            udfVisitorCarRegistrationNo.Text = mVisitor.CarRegistrationNo

            If _localSettings.UseAutoFill AndAlso _localSettings.HideHostField = False AndAlso Not _localSettings.ActivateCourierSecurityModule Then
                ' Among cached visitor-host entries for this visitor, takes the one with the
                ' highest VisitOccassionID. For example, entries 12, 40 and 33 give 40. Autofill
                ' is skipped when the host field is hidden or the courier security module is
                ' active.
                Dim visitorHostLastVisit = From o In _visitorHostList Where o.VisitorID = mVisitor.ID.Number Select o Order By o.VisitOccassionID Descending
                Dim tmpVisitorHost As VisitorHost = visitorHostLastVisit.FirstOrDefault()
                If tmpVisitorHost IsNot Nothing Then
                    txtHostName.Text = tmpVisitorHost.HostName
                    ' Fills the rest of the form from that most recent visitor-host entry, after
                    ' the host name.
                    LoadVisitorInfoByVisitorHost(tmpVisitorHost)
                End If
            End If
        End If
        'go to empty Control
        SelectNextEmptyControl()
    End Sub

    Private Sub SetFingerprintDeviceStatusImage()
        If _fingerpintManager IsNot Nothing Then
            ' Flag values not listed here leave the current image unchanged.
            Select Case _fingerpintManager.FingerPrintScanFlag
                Case FingerPrintScanFlags.InitializeDevice
                    _picFingerPrintScannerStatus.Image = My.Resources.fingerprint_scanner_initialize
                Case FingerPrintScanFlags.MatchedFingerImage, FingerPrintScanFlags.CapturedFingerImage
                    _picFingerPrintScannerStatus.Image = My.Resources.fingerprint_scan_success
                Case FingerPrintScanFlags.NotMatchedFingerImage, FingerPrintScanFlags.FailCaptureFingerImage
                    _picFingerPrintScannerStatus.Image = My.Resources.fingerprint_scan_fail
            End Select
        End If
    End Sub
#End Region

#Region "___Barcode scanner__________"

    ''' <summary>
    ''' The barcode pipe listens under a fixed name, so only one kiosk instance per machine can own
    ''' it.
    ''' </summary>
    Private Sub InitPipeManager()
        _pipeManager = New NamedPipeManager()
        _listenServer = "SolveZo_Pipe_Manager_Server_VLKiosk"
        _pipeManager.StartListen(_listenServer)
        ' PipeMessage handles each incoming string; it checks InvokeRequired because the pipe may
        ' raise the event off the UI thread.
        AddHandler _pipeManager.PipeMessage, New NamedPipeManager.PipeMessageEventHandler(AddressOf PipeMessage)
    End Sub

    Private Sub PipeMessage(data As String)
        Try
            If Me.InvokeRequired Then
                ' Invoke is synchronous, so the pipe's thread waits until the UI thread finishes
                ' handling the scan. The re-entered call has its own Try, so errors on the UI
                ' thread are logged there.
                Me.Invoke(New PipeMessageDelegate(AddressOf PipeMessage), data)
            Else
                Dim visitoccasion As New VisitOccasion
                visitoccasion = GetVisitorOccassion(data)
                BarcodeScan_ApplyScannedVisitor(visitoccasion)
            End If
        Catch ex As Exception
            ' Errors are only written to the event log; the kiosk shows nothing and the scan is
            ' dropped.
            LogEvent.AddEventLog("VisitorBaseUI:PipeMessage", ex.Message, "SolveZo", EventLogEntryType.Error, 0)
        End Try

    End Sub
    ''' <summary>
    ''' Turns scanned text into at most one visit occasion. Text that parses as a Guid filters by
    ''' occasion GUID. Otherwise the Guid constructor throws and the text is used as a visitor
    ''' number: "1234" filters on 1234, while "abc" falls back to 0.
    ''' </summary>
    Private Function GetVisitorOccassion(ByVal visitorOccassionId As String) As VisitOccasion


        Dim ss As New ServiceSession(), options As New IVisitOccasionServices.GetListOptions()
        Try
            Dim occassionID As New Guid(visitorOccassionId)
            options.FieldFilter = IVisitOccasionServices.FieldFilterType.VisitOccasionGUID
            options.FieldFilterValue = visitorOccassionId
        Catch ex As Exception
            options.FieldFilter = IVisitOccasionServices.FieldFilterType.VisitorNumber
            Dim visitorId As Integer = 0
            If Integer.TryParse(visitorOccassionId, visitorId) Then
                options.FieldFilterValue = visitorOccassionId
            Else
                options.FieldFilterValue = 0
            End If
        End Try
        options.FieldFilterOp = IVisitOccasionServices.FieldFilterOperation.Equals
        ' Only occasions that are current or in the future are searched, so a barcode for a past
        ' visit yields Nothing.
        options.Scope = IVisitOccasionServices.GetListOptions.ScopeType.PresentAndAfterwards

        Dim svc As New BsOccasionGetList(_globalSettings.UserDefinedFields, options)
        ss.ExecuteDataContextService(svc)
        ' When several occasions match, the first one in the service's result order is used.
        If svc.Result.Count > 0 Then
            Return svc.Result.Item(0)
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Fills the check-in form from a scanned occasion. When visitoccasion is Nothing, only the
    ''' focus step and the final auto-accept check below run.
    ''' </summary>
    Private Sub BarcodeScan_ApplyScannedVisitor(visitoccasion As VisitOccasion)
        If visitoccasion IsNot Nothing Then
            UpdateVisitorCacheList()
            ' Hides the start, sign-out and staff-clock pages so the login page shown next is on
            ' top.
            If _startPage IsNot Nothing Then _startPage.Visible = False
            If _signoutPage IsNot Nothing Then _signoutPage.Visible = False
            If _staffClockPage IsNot Nothing Then _staffClockPage.Visible = False
            SetVisitorLoginPage(_localSettings.ActivateVisitorLoginFunctionAtKiosk OrElse (_localSettings.ActivateCourierSecurityModule AndAlso Not _localSettings.ActivateCourierPinCodeSecurityModule))
            ' The selected visitor-host is looked up by occasion ID in the cached list and is
            ' Nothing if this occasion is not cached.
            _selectedvisitorHost = _visitorHostList.Where(Function(vh) vh.VisitOccassionID = visitoccasion.ID.Number).FirstOrDefault()
            _scanBarcodeLogin = True
            ' Inputs are locked for a barcode login so scanned data is not edited before it is
            ' applied.
            Me.LockAllInputs(_scanBarcodeLogin)

            ' With login required and ShouldLog 0 the scan is meant to check in directly, so the
            ' prebook list, ID number and first UDF column are hidden. The else branch restores
            ' the configured visibility instead.
            If _localSettings.IsShouldLogin AndAlso _localSettings.ShouldLog = 0 Then
                lblPrebookedVisitors.Visible = False
                cbPrebookedVisitors.Visible = False
                lblVisitorIDNumber.Visible = False
                udfVisitorIDNumber.Visible = False
                Me.pnlUDFColumn1.Visible = False
            Else
                lblPrebookedVisitors.Visible = _isShowPrebookDropdown
                cbPrebookedVisitors.Visible = _isShowPrebookDropdown
                lblVisitorIDNumber.Visible = _isShowVisitorIDNumber
                udfVisitorIDNumber.Visible = _isShowVisitorIDNumber
                ' When the UDF column had been hidden, it is shown again and the checkout button
                ' is swapped for the back button.
                If Me.pnlUDFColumn1.Visible = False Then
                    btnCheckout.Visible = False
                    btnBack.Visible = True
                    Me.pnlUDFColumn1.Visible = True
                End If
                ' An open QR-code guide page is closed, its countdown is reset to the configured
                ' close time, and the idle timestamp is refreshed so the kiosk does not time out
                ' right after the scan.
                If _QrCodeGuidePage IsNot Nothing AndAlso _QrCodeGuidePage.Visible Then
                    _QrCodeGuidePage.timertick = _localSettings.QrCodeGuidPageCloseTime
                    _QrCodeGuidePage.Visible = False
                    _QrCodeGuidePage.tmrCloseForm.Enabled = False
                    _QrCodeGuidePage.tmrCloseForm.Stop()
                    _QrCodeGuidePage.SendToBack()
                    _lastKeyStroke = DateTime.Now
                End If
            End If

            'get visitor info from database
            txtVisitorName.Text = visitoccasion.Visitor.FullName
            txtVisitorCompany.Text = visitoccasion.Visitor.Company
            udfVisitorIDNumber.Text = visitoccasion.Visitor.VisitorIDNumber
            udfVisitorTelephone.Text = visitoccasion.Visitor.Phone
            udfVisitorCellPhone.Text = visitoccasion.Visitor.CellPhone
            udfVisitorEmail.Text = visitoccasion.Visitor.Email
            udfVisitorDescription.Text = visitoccasion.Visitor.Description
            udfVisitorDepartment.Text = visitoccasion.Visitor.Department
            udfVisitorLocation.Text = visitoccasion.Visitor.Location
            udfVisitorCitizenship.Text = visitoccasion.Visitor.Citizenship
            udfVisitorCarRegistrationNo.Text = visitoccasion.Visitor.CarRegistrationNo
            ' User-defined field values are loaded for this occasion's ID.
            FillUDF(visitoccasion.ID.Number)
            'visitoccasion info
            txtHostName.Text = visitoccasion.Host.FullName

            ' When autofill applies and a cached entry for this occasion is found, its host name
            ' replaces the one taken from visitoccasion.Host.
            If _localSettings.UseAutoFill AndAlso _localSettings.HideHostField = False AndAlso Not _localSettings.ActivateCourierSecurityModule Then
                Dim visitorHostLastVisit = From o In _visitorHostList Where o.VisitOccassionID = visitoccasion.ID.Number Select o Order By o.VisitOccassionID Descending
                Dim tmpVisitorHost As VisitorHost = visitorHostLastVisit.FirstOrDefault()
                If tmpVisitorHost IsNot Nothing Then
                    txtHostName.Text = tmpVisitorHost.HostName
                End If
            End If
            LoadVisitorInfo()
            _lastKeyStroke = DateTime.Now
            ' Both timestamps are set before tmScanAfterLogin starts, so the timer measures from
            ' this scan.
            _lastScanBadgeTime = DateTime.Now
            Me.tmScanAfterLogin.Enabled = True
            Me.tmScanAfterLogin.Start()
        End If
        'go to empty Control
        SelectNextEmptyControl()

        ' Auto-accept happens only in the direct check-in mode after a barcode login, and only if
        ' btnAccept is enabled once the fields are filled.
        If _localSettings.IsShouldLogin AndAlso _localSettings.ShouldLog = 0 AndAlso _scanBarcodeLogin Then

            If btnAccept.Enabled Then
                btnAccept.Select()

                ' A version check runs before the check-in is applied.
                Call VisitorApplication.Singleton.AutoPreventSolveZoUpdate.CheckVersion()

                'Play signin sound
                If _localSettings.UsePcSoundforCheckInOut Then
                    Dim appPath As String = Application.StartupPath
                    If File.Exists(appPath + "\SignIn.wav") Then
                        ' WaitToComplete blocks the UI thread until the sound ends, so TryApply
                        ' runs only after playback. A missing file just skips the sound.
                        My.Computer.Audio.Play(appPath + "\SignIn.wav", AudioPlayMode.WaitToComplete)
                    End If
                End If
                TryApply()
                lblPrebookedVisitors.Visible = _isShowPrebookDropdown
                cbPrebookedVisitors.Visible = _isShowPrebookDropdown
                lblVisitorIDNumber.Visible = _isShowVisitorIDNumber
                udfVisitorIDNumber.Visible = _isShowVisitorIDNumber
                ' After applying, the UDF column is shown unless ID scanning at the kiosk is on,
                ' in which case it appears only when one of the prebook-related global settings is
                ' on.
                Me.pnlUDFColumn1.Visible = Not _localSettings.ActivateIDScanFunctionAtKiosk OrElse (_globalSettings.ShowNewPrebookedVisitor OrElse _globalSettings.ShowPrebookDropDownAndSuggestPrebookedVisitor)
            End If
        End If

    End Sub
#End Region

#Region "ID scan"
    ''' <summary>
    ''' ID scans use a second pipe with its own name, so their messages go to IDScanPipeMessage
    ''' rather than to the barcode handler.
    ''' </summary>
    Private Sub InitIDScanPipeManager()
        _IDScanpipeManager = New NamedPipeManager()
        _IdScanlistenServer = "SolveZo_Pipe_Manager_IDScan_VLKiosk"
        _IDScanpipeManager.StartListen(_IdScanlistenServer)
        AddHandler _IDScanpipeManager.PipeMessage, New NamedPipeManager.PipeMessageEventHandler(AddressOf IDScanPipeMessage)
    End Sub

#End Region
End Class
