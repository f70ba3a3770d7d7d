' Shows a staff self-service panel for one host. ShowMe stores the host and a StaffClockUI, asks
' for the host's last visit occasion to decide whether check-out is allowed, and opens the
' check-in/out tab. When the staff module is active, it also listens on a uniquely named pipe and
' sends that pipe name and the host id to the tray pipe server on a background thread. Check-in,
' check-out or navigating back calls ClosePipeManager, which waits for that thread, sends host id
' 0 and stops listening. While listening, "rfid:" messages can assign a scanned code to the host;
' other tabs show host fields, month-to-date occasions or today's occasions.
Imports Alnovik.ApplicationFramework
Imports Alnovik.BusinessServices
Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices
Imports SolveZo.Common
Imports SolveZo.Visitor.App.VisitorApplication

Public Class StaffDetailsUI
    Public Event CheckIn(ByVal host As Host)
    Public Event CheckOut(ByVal host As Host)
    ''' <summary>
    ''' Set by ShowMe to whether a last visit occasion was returned; btnCheckOut_Click ignores
    ''' clicks while it is False.
    ''' </summary>
    Private _checkoutEnable As Boolean = False
    ''' <summary>
    ''' The host on display, set by ShowMe; click, tab and pipe handlers all dereference it, so
    ''' ShowMe has to run before any of them.
    ''' </summary>
    Private _host As Host = Nothing
    Private _pipeManager As NamedPipeManager
    ''' <summary>
    ''' Sends the host id to the tray server; ClosePipeManager joins it before sending host id 0, so
    ''' the 0 message cannot go out ahead of the real host id.
    ''' </summary>
    Private _startSendToPipeServerThread As Threading.Thread = Nothing
    ''' <summary>
    ''' Name of this panel's listening pipe, rebuilt with a new GUID by each InitPipeManager call
    ''' and embedded in every message sent to the tray.
    ''' </summary>
    Private _listenServer As String = String.Empty
    Private _localSettings As SolveZoLocalSettings

    ''' <summary>
    ''' Scale passed to Helper.SetControlSize and Helper.ChangeFontSize for every log row built in
    ''' CreateStaffListUI.
    ''' </summary>
    Private _windowsSizeFactor As Single = 0
    Private _staffClock As StaffClockUI
    Private _locationVisitorScreenSettings As LocationVisitorScreenSettings
    ''' <summary>
    ''' Looks for the visitor screen settings whose LocationID equals the local location id; when
    ''' none matches, a new settings object for that location is used so the colour check below has
    ''' an object to read. The five tab buttons get the configured colour only when ActualColor
    ''' differs from the default Color value.
    ''' </summary>
    Public Sub New(ByVal localSettings As SolveZoLocalSettings, ByVal windowsSizeFactor As Single)
        InitializeComponent()
        _localSettings = localSettings

        _windowsSizeFactor = windowsSizeFactor
        _locationVisitorScreenSettings = VisitorApplication.Singleton.GlobalSettings.LocationVisitorScreen.
            Where(Function(l) l.LocationID = VisitorApplication.Singleton.LocalSettings.LocationId).FirstOrDefault
        If _locationVisitorScreenSettings Is Nothing Then
            _locationVisitorScreenSettings = New LocationVisitorScreenSettings
            _locationVisitorScreenSettings.LocationID = VisitorApplication.Singleton.LocalSettings.LocationId
        End If

        If Not _locationVisitorScreenSettings.ButtonColor.ActualColor = Nothing Then
            btnAttendanceList.BackColor = _locationVisitorScreenSettings.ButtonColor.ActualColor
            btnCheckInOut.BackColor = _locationVisitorScreenSettings.ButtonColor.ActualColor
            btnMyDetails.BackColor = _locationVisitorScreenSettings.ButtonColor.ActualColor
            btnMyLogsHistory.BackColor = _locationVisitorScreenSettings.ButtonColor.ActualColor
            btnNavigateBack.BackColor = _locationVisitorScreenSettings.ButtonColor.ActualColor
        End If

        ' The panel, picture box and label of each area share one handler, so a click anywhere on
        ' the area behaves the same.
        AddHandler pnlCheckIn.Click, AddressOf btnCheckIn_Click
        AddHandler pbCheckIn.Click, AddressOf btnCheckIn_Click
        AddHandler lblCheckIn.Click, AddressOf btnCheckIn_Click
        AddHandler pnlCheckOut.Click, AddressOf btnCheckOut_Click
        AddHandler pbCheckout.Click, AddressOf btnCheckOut_Click
        AddHandler lblCheckout.Click, AddressOf btnCheckOut_Click
    End Sub

    ''' <summary>
    ''' Check-in is forwarded whatever _checkoutEnable holds, and the pipe is closed straight after
    ''' so later scans no longer reach this host.
    ''' </summary>
    Private Sub btnCheckIn_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        _staffClock.CheckIn(_host)
        ClosePipeManager()
    End Sub

    ''' <summary>
    ''' Does nothing when ShowMe found no last occasion; otherwise it forwards the host and closes
    ''' the pipe like check-in.
    ''' </summary>
    Private Sub btnCheckOut_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If _checkoutEnable Then
            _staffClock.CheckOut(_host)
            ClosePipeManager()
        End If
    End Sub

    ''' <summary>
    ''' Must be called before the panel is used. _host is assigned first because ShowCheckInOut
    ''' reads its FullName and the thread started by InitPipeManager reads its ID. The panel is made
    ''' visible and brought forward only after the pipe is set up.
    ''' </summary>
    Public Sub ShowMe(ByVal host As Host, ByVal staffClock As StaffClockUI)
        _host = host
        _staffClock = staffClock
        TabControl1.Font = New Font("Arial", 9.75, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        btnCheckInOut.FlatAppearance.MouseOverBackColor = Color.IndianRed
        btnMyLogsHistory.FlatAppearance.MouseOverBackColor = Color.IndianRed
        btnAttendanceList.FlatAppearance.MouseOverBackColor = Color.IndianRed
        btnMyDetails.FlatAppearance.MouseOverBackColor = Color.IndianRed
        btnNavigateBack.FlatAppearance.MouseOverBackColor = Color.IndianRed

        btnCheckInOut.FlatAppearance.MouseDownBackColor = Color.IndianRed
        btnMyLogsHistory.FlatAppearance.MouseDownBackColor = Color.IndianRed
        btnAttendanceList.FlatAppearance.MouseDownBackColor = Color.IndianRed
        btnMyDetails.FlatAppearance.MouseDownBackColor = Color.IndianRed
        btnNavigateBack.FlatAppearance.MouseDownBackColor = Color.IndianRed

        Dim session As New ServiceSession
        Dim lastOccasionService As New BsOccasionGetLastByHostID(host.ID.Number, VisitorApplication.Singleton.GlobalSettings.UserDefinedFields)
        session.ExecuteService(lastOccasionService)
        Dim lastVisitOccasion As VisitOccasion = lastOccasionService.Result
        ' Check-out is enabled only when the last-occasion service returned an occasion; otherwise
        ' the check-out label text is set to white.
        _checkoutEnable = lastVisitOccasion IsNot Nothing
        If Not _checkoutEnable Then lblCheckout.ForeColor = Color.White
        ShowCheckInOut()
        InitPipeManager()
        Me.Visible = True
        Me.BringToFront()
    End Sub

    ''' <summary>
    ''' Every Button in pnlTabButtons whose Name differs from currentTab gets the fixed inactive
    ''' colour, and currentTab gets IndianRed, so the current tab button stands out from the rest.
    ''' </summary>
    Private Sub SyncTab(ByVal currentTab As Button)
        For Each c As Control In pnlTabButtons.Controls
            If TypeOf c Is Button Then
                If c.Name <> currentTab.Name Then DirectCast(c, Button).BackColor = Color.FromArgb(CType(CType(117, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(217, Byte), Integer))
            End If
        Next
        currentTab.BackColor = Color.IndianRed
    End Sub

    ''' <summary>
    ''' Button captions get one or two leading spaces depending on the button. Localize runs next,
    ''' and the two labels are centred only after their text is set, so centring uses the width of
    ''' the new text.
    ''' </summary>
    Public Sub SetLanguage(ByVal langauge As VisitorLanguage)
        lblCheckIn.Text = langauge.GetElementValue("CheckIn")
        lblCheckout.Text = langauge.GetElementValue("CheckOut")
        btnCheckInOut.Text = Space(1) & langauge.GetElementValue("StaffCheckInOut")
        btnMyLogsHistory.Text = Space(1) & langauge.GetElementValue("StaffMyLogsHistory")
        btnAttendanceList.Text = Space(2) & langauge.GetElementValue("StaffAttendanceList")
        btnMyDetails.Text = Space(2) & langauge.GetElementValue("StaffMyDetails")
        btnNavigateBack.Text = langauge.GetElementValue("BackButton")

        Localize()
        Helper.CenterInForm(lblCheckIn, pnlCheckIn.ClientSize)
        Helper.CenterInForm(lblCheckout, pnlCheckOut.ClientSize)
    End Sub

    ''' <summary>
    ''' Reuses the EditHostUI field captions with every colon removed (the country caption is used
    ''' as is) and fills the column headings of the shared MyLogsTemplateHeader.
    ''' </summary>
    Public Sub Localize()
        With VisitorApplication.Singleton.Resources.Strings()
            Me.Text = .EditHostUI_Text
            lblFullName.Text = .EditHostUI_lblFullName.Replace(":", "")
            lblEmail.Text = .EditHostUI_lblEmail.Replace(":", "")
            lblTeleNr.Text = .EditHostUI_lblTeleNr.Replace(":", "")
            lblDepartment.Text = .EditHostUI_lblDepartment.Replace(":", "")
            lblLocation.Text = .EditHostUI_lblLocation.Replace(":", "")
            lblCompany.Text = .EditHostUI_lblCompany.Replace(":", "")
            lblMobileNr.Text = .EditHostUI_lblMobileNr.Replace(":", "")
            lblPostcode.Text = .EditHostUI_lblPostcode.Replace(":", "")
            lblAddress.Text = .EditHostUI_lblAddress.Replace(":", "")
            lblCity.Text = .EditHostUI_lblCity.Replace(":", "")
            lblCountry.Text = .EditHostUI_lblCountry

            MyLogsTemplateHeader.HostName = .HostListUI_colName
            MyLogsTemplateHeader.StartTime = .VisitOccasionListUI_lvwOccasionsStartTimeCol
            MyLogsTemplateHeader.EndTime = .VisitOccasionListUI_lvwOccasionsEndTimeCol
            MyLogsTemplateHeader.Duration = .VisitOccasionListUI_lvwOccasionsDurationCol
        End With
    End Sub
    ''' <summary>
    ''' Does nothing unless ActivateStaffModule is set. Each call listens on a fresh name such as
    ''' "SolveZo_Pipe_Manager_Server_Kiosk_" plus a new GUID, so consecutive ShowMe calls never
    ''' share a pipe. Listening starts before the sending thread is launched, so the name that
    ''' thread sends is already in use.
    ''' </summary>
    Private Sub InitPipeManager()
        If VisitorApplication.Singleton.LocalSettings.ActivateStaffModule Then
            _pipeManager = New NamedPipeManager
            Dim guidObj As Guid
            guidObj = Guid.NewGuid()
            _listenServer = "SolveZo_Pipe_Manager_Server_Kiosk_" & guidObj.ToString
            _pipeManager.StartListen(_listenServer)
            AddHandler _pipeManager.PipeMessage, AddressOf PipeMessage
            ' The send runs on a background thread so the UI thread does not wait for it, and
            ' IsBackground keeps the thread from holding the process open.
            _startSendToPipeServerThread = New Threading.Thread(AddressOf StartSendToPipeServer)
            _startSendToPipeServerThread.IsBackground = True
            _startSendToPipeServerThread.Start()
        End If
    End Sub

    Private Sub StartSendToPipeServer()
        ' Runs on the background thread and reads _host, which ShowMe set before starting the
        ' thread.
        SendToPipeServer(_host.ID.Number)
        Try
            If _startSendToPipeServerThread IsNot Nothing Then
                If _startSendToPipeServerThread.IsAlive Then _startSendToPipeServerThread.Abort()
            End If
        Catch ex As Exception
            LogEvent.AddEventLog(Me, "StaffDetailsUI:StartSendToPipeServer:" & ex.Message, "SolveZo", EventLogEntryType.Information, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Uses a new NamedPipeManager for every send to the fixed "SolveZo_Pipe_Tray_Server" pipe;
    ''' ClosePipeManager calls it with host id 0.
    ''' </summary>
    Private Sub SendToPipeServer(ByVal hostid As Long)
        Dim message As String = String.Empty
        ' The message carries this control's listener pipe name and the host id, e.g.
        ' "server:SolveZo_Pipe_Manager_Server_Kiosk_<guid>,hostid:42", so the tray helper knows
        ' which host is active and which pipe to answer on.
        message = String.Format("server:{0},hostid:{1}", _listenServer, hostid.ToString)
        Dim pipeManager As New NamedPipeManager
        pipeManager.Send(message, "SolveZo_Pipe_Tray_Server", 1000)
    End Sub

    ''' <summary>
    ''' Guarded by the same ActivateStaffModule check as InitPipeManager. Join returns after the
    ''' host id has been sent, then host id 0 follows. Setting _pipeManager to Nothing makes a
    ''' second call skip stopping the listener, though it still sends 0 again.
    ''' </summary>
    Private Sub ClosePipeManager()
        If VisitorApplication.Singleton.LocalSettings.ActivateStaffModule Then
            If _startSendToPipeServerThread IsNot Nothing Then _startSendToPipeServerThread.Join()
            SendToPipeServer(0)
            If _pipeManager IsNot Nothing Then
                ' Once the handler is removed, badge scans that arrive later no longer reach
                ' PipeMessage for this host; the next ShowMe listens on a new pipe.
                RemoveHandler _pipeManager.PipeMessage, AddressOf PipeMessage
                _pipeManager.StopListen()
                _pipeManager = Nothing
            End If
        End If
    End Sub

    ''' <summary>
    ''' Lets PipeMessage pass itself to Control.Invoke when it is called off the UI thread.
    ''' </summary>
    Private Delegate Sub PipeMessageDelegate(ByVal NewMessage As String)

    ''' <summary>
    ''' Pipe messages may arrive on another thread, so the method calls itself again on the UI
    ''' thread through Invoke, which waits for it to finish. Only text starting with "rfid:" is
    ''' handled: "rfid:ABC123" yields the code "ABC123". Replace removes every "rfid:" in the text,
    ''' not just the prefix.
    ''' </summary>
    Private Sub PipeMessage(ByVal data As String)
        Try
            If Me.InvokeRequired Then
                Me.Invoke(New PipeMessageDelegate(AddressOf PipeMessage), New Object() {data})
            Else
                If data.StartsWith("rfid:") Then
                    Dim rfidCode As String = data.Replace("rfid:", "")
                    Dim checkRfidExists As BsHostCheckRFIDCodeIsExist = New BsHostCheckRFIDCodeIsExist(_host.ID.Number, rfidCode)
                    checkRfidExists.Execute()
                    ' When the check service returns False, the code is saved for this host and
                    ' shown in both txtRFIDCode and _host. Otherwise the host holding the code is
                    ' looked up and named in a message, and this host is left unchanged.
                    If Not checkRfidExists.Result Then
                        Dim updateRfidCode As BsHostUpdateRFIDCode = New BsHostUpdateRFIDCode(_host.ID.Number, rfidCode)
                        updateRfidCode.Execute()
                        txtRFIDCode.Text = rfidCode
                        _host.RFIDCode = rfidCode
                    Else
                        Dim hostByRfid = New BsHostGetByRFIDNumber(rfidCode, New IHostServices.GetListOptions())
                        hostByRfid.Execute()
                        Dim existPersonHost As Host = hostByRfid.Result
                        VisitorApplication.Singleton.Resources.ShowMessage("The RFID Code : " & rfidCode & " belong to " & existPersonHost.FullName & ". If you want to replace this id, please remove from other person first.", "RFID Code Exist")
                    End If
                End If
            End If
        Catch ex As Exception
            ' Any exception raised here, including from the host services, is written to the event
            ' log and not thrown again.
            LogEvent.AddEventLog("StaffDetailsUI:PipeMessage", ex.Message, "SolveZo", EventLogEntryType.Error, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Pipe cleanup runs before the panel is hidden; the panel stays alive for the next ShowMe.
    ''' </summary>
    Private Sub btnNavigateBack_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNavigateBack.Click
        ClosePipeManager()
        Me.Visible = False
    End Sub

    Private Sub btnCheckInOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCheckInOut.Click
        ShowCheckInOut()
    End Sub

    Private Sub btnMyLogsHistory_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMyLogsHistory.Click
        ShowMyLogHistory()
    End Sub

    Private Sub btnAttendanceList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAttendanceList.Click
        ShowAttendanceList()
    End Sub

    Private Sub btnMyDetails_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMyDetails.Click
        ShowStaffDetails()
    End Sub

    ''' <summary>
    ''' Also the tab ShowMe opens, so the host name is refreshed on every ShowMe.
    ''' </summary>
    Private Sub ShowCheckInOut()
        SyncTab(btnCheckInOut)
        TabControl1.SelectedTab = tpCheckInOut
        lblHostName.Text = _host.FullName
    End Sub

    ''' <summary>
    ''' Fields are copied from _host each time the tab opens, so an RFID code saved by PipeMessage
    ''' appears here too.
    ''' </summary>
    Private Sub ShowStaffDetails()
        SyncTab(btnMyDetails)
        TabControl1.SelectedTab = tpMyDetails
        txtIDNumber.Text = _host.IDNumber
        txtRFIDCode.Text = _host.RFIDCode
        txtFullName.Text = _host.FullName
        txtEmail.Text = _host.Email
        txtPhoneNo.Text = _host.PhoneNumber
        txtMobileNo.Text = _host.CellPhone
        txtDepartment.Text = _host.Department
        txtLocation.Text = _host.Location
        txtCompany.Text = _host.Company
        txtPostcode.Text = _host.Postcode
        txtAddress.Text = _host.Address
        txtCity.Text = _host.City
        txtCountry.Text = _host.Country
    End Sub

    ''' <summary>
    ''' History and attendance share tpMyLogsHistory and pnlStaffLogList. They differ only in
    ''' whether the end-time and duration headings are shown and in the query used to fill the rows.
    ''' </summary>
    Private Sub ShowMyLogHistory()
        MyLogsTemplateHeader.lblEndTime.Visible = True
        MyLogsTemplateHeader.lblDuration.Visible = True
        TabControl1.SelectedTab = tpMyLogsHistory
        SyncTab(btnMyLogsHistory)
        GetMyLogHistory()
    End Sub

    Private Sub ShowAttendanceList()
        MyLogsTemplateHeader.lblEndTime.Visible = False
        MyLogsTemplateHeader.lblDuration.Visible = False
        TabControl1.SelectedTab = tpMyLogsHistory
        SyncTab(btnAttendanceList)
        GetCurrentLoggedInList()
    End Sub

    ''' <summary>
    ''' Asks for this host's occasions from the start of the month to date with every field shown,
    ''' then rebuilds the row list from the result.
    ''' </summary>
    Private Sub GetMyLogHistory()
        Dim globalSetting As SolveZoGlobalSettings = VisitorApplication.Singleton.GlobalSettings

        Dim [option] As New IVisitOccasionServices.GetListOptions
        [option].DateFilter = IVisitOccasionServices.DateFilterType.MonthToDate
        [option].FieldFilter = IVisitOccasionServices.FieldFilterType.ShowAll
        [option].HostID = _host.ID.Number

        Dim session As New ServiceSession
        Dim occasionListService As New BsOccasionGetList(globalSetting.UserDefinedFields, [option])
        session.ExecuteDataContextService(occasionListService)

        CreateStaffListUI(occasionListService.Result)
    End Sub

    ''' <summary>
    ''' Same query as GetMyLogHistory but limited to today and with no HostID set, so the result is
    ''' not restricted to this host.
    ''' </summary>
    Private Sub GetCurrentLoggedInList()
        Dim globalSetting As SolveZoGlobalSettings = VisitorApplication.Singleton.GlobalSettings
        Dim [option] As New IVisitOccasionServices.GetListOptions
        [option].DateFilter = IVisitOccasionServices.DateFilterType.Today
        [option].FieldFilter = IVisitOccasionServices.FieldFilterType.ShowAll
        Dim session As New ServiceSession
        Dim occasionListService As New BsOccasionGetList(globalSetting.UserDefinedFields, [option])
        session.ExecuteDataContextService(occasionListService)
        CreateStaffListUI(occasionListService.Result)
    End Sub
    ''' <summary>
    ''' Disposing a control removes it from its parent's Controls, so the loop always disposes item
    ''' 0 until the panel is empty. One StaffLogTemplate is then added per occasion, scaled by
    ''' _windowsSizeFactor and with zero margin.
    ''' </summary>
    Private Sub CreateStaffListUI(ByVal visitOccasionList As List(Of VisitOccasion))
        While pnlStaffLogList.Controls.Count > 0
            pnlStaffLogList.Controls(0).Dispose()
        End While
        pnlStaffLogList.Controls.Clear()
        For Each occasion As VisitOccasion In visitOccasionList
            Dim logTemplate As New StaffLogTemplate

            Call SolveZo.Common.Helper.SetControlSize(logTemplate, _windowsSizeFactor)
            Call SolveZo.Common.Helper.ChangeFontSize(logTemplate, _windowsSizeFactor)
            logTemplate.Margin = New Padding(0, 0, 0, 0)

            With logTemplate
                .HostName = occasion.Host.FullName
                ' Missing check-in or check-out times give empty cells; present ones go through
                ' the ToString overload that takes the words "Today" and "Yesterday".
                If occasion.CheckInSource.ActionTime.HasValue Then
                    .StartTime = occasion.CheckInSource.ActionTime.ToString("Today", "Yesterday")
                Else
                    .StartTime = String.Empty
                End If

                If occasion.CheckOutSource.ActionTime.HasValue Then
                    .EndTime = occasion.CheckOutSource.ActionTime.ToString("Today", "Yesterday")
                Else
                    .EndTime = String.Empty
                End If
                Dim duration As String = String.Empty
                ' Duration uses LoginTime and LogoutTime, not the check-in and check-out action
                ' times, and stays blank unless both are present.
                If occasion.LoginTime.HasValue AndAlso occasion.LogoutTime.HasValue Then
                    Dim activeTime As TimeSpan = occasion.LogoutTime.Value - occasion.LoginTime.Value
                    ' Whole days are counted into the hours, and minutes are zero-padded. For example,
                    ' 8 h 5 min gives "8:05" and 26 h 30 min gives "26:30".
                    duration = CInt(Math.Floor(activeTime.TotalHours)) & ":" & activeTime.Minutes.ToString("00")
                End If

                .Duration = duration
            End With
            pnlStaffLogList.Controls.Add(logTemplate)
        Next
    End Sub
End Class
