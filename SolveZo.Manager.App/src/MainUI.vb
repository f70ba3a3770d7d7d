' The main window of the manager program: it hosts the page container, binds its toolbar, menu,
' link and picture controls to the application's shared commands, and shows the logged-in user,
' the selected location and live visit counts. At load it shows the user and start page, then
' checks the licence in the background; a valid licence shows the user again, and an invalid one
' opens registration. The status manager's StatusUpdated event refills the count labels, and two
' timers poll command states to enable links and search fields. A global keyboard hook picks out
' barcode scans, and a scanned visitor card id activates the matching on-hold visit.
Imports SolveZo.BusinessObjects
Imports Alnovik.ApplicationFramework
Imports SolveZo.Common
Imports Alnovik.BusinessServices

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class MainUI
    Inherits System.Windows.Forms.Form
    Implements ILocalizable

    ''' <summary>
    ''' Written by the licence worker on its background thread and read in RunWorkerCompleted and
    ''' ShowRegistration on the UI thread, after the work has finished.
    ''' </summary>
    Private _isValidLicence As Boolean

    ''' <summary>
    ''' The five counts hold the values from the last UpdateStatus call, converted to Int32 there.
    ''' </summary>
    Private _CurrentVisitCount As Int32
    Private _TodaysVisitsCount As Int32
    Private _OnHoldVisitCount As Int32
    Private _OnLunchVisitCount As Int32
    Private _OldVisitCount As Int32

    Private _synctick As Int32


    ''' <summary>
    ''' Global key hook whose KeyDown events feed the barcode buffer; created in Load and disposed
    ''' in FormClosed.
    ''' </summary>
    Friend WithEvents kbHook As KeyboardHook

    ''' <summary>
    ''' Shared, so one event serves every MainUI instance; FormClosed removes this form's handler so
    ''' the shared event does not keep a closed form alive.
    ''' </summary>
    Public Shared Event BarcodeDetected As BarcodeDetectedEventHandler


    ''' <summary>
    ''' Holds a detected code in its Tag and raises BarcodeDetected on its next tick, after the 200
    ''' ms interval set in Load, rather than inside the key hook call.
    ''' </summary>
    Friend WithEvents barcodeTimer As Timer
    Private Const TIMEREPORTFILENAME As String = "SolveZo.TimeReport.App"
    ''' <summary>
    ''' Time of the previous hooked key. It starts as DateTime.MinValue, so the first key always
    ''' clears the buffer.
    ''' </summary>
    Private _lastKeyStroke As DateTime


    ''' <summary>
    ''' Barcode input buffer.
    ''' </summary>
    Private barcodeInput As String

    Private components As System.ComponentModel.IContainer

    Public Declare Auto Sub SwitchToThisWindow Lib "User32" (ByVal hWndChild As IntPtr, ByVal hWndParent As Boolean)
    ''' <summary>
    ''' Win32 SetParent: makes the first window a child of the second and returns the previous
    ''' parent handle.
    ''' </summary>
    Public Declare Auto Function SetParent Lib "User32" (ByVal hWndChild As System.IntPtr, ByVal hWndParent As System.IntPtr) As IntPtr
    Declare Function SetForegroundWindow Lib "user32" (ByVal hwnd As IntPtr) As Boolean
    Friend WithEvents lnkShowLoggedInStaff As System.Windows.Forms.LinkLabel
    Friend WithEvents lblStaffLoggedInCount As System.Windows.Forms.Label
    Friend WithEvents lblLine6 As System.Windows.Forms.Label
    Friend WithEvents pnlMyLocation As System.Windows.Forms.Panel
    Friend WithEvents lblLine As System.Windows.Forms.Label
    Friend WithEvents cmbMyLocation As System.Windows.Forms.ComboBox
    Friend WithEvents lblMyLocation As System.Windows.Forms.LinkLabel
    Friend WithEvents lblShortcutsHeader As System.Windows.Forms.LinkLabel
    Friend WithEvents pnlShortcuts As System.Windows.Forms.Panel
    Friend WithEvents pbStartPage As System.Windows.Forms.PictureBox
    Friend WithEvents lnkViewStartPage As System.Windows.Forms.LinkLabel
    Friend WithEvents pbAdministration As System.Windows.Forms.PictureBox
    Friend WithEvents pbSignIn As System.Windows.Forms.PictureBox
    Friend WithEvents lnkAdministration As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkSignIn As System.Windows.Forms.LinkLabel
    Friend WithEvents pbVisitors As System.Windows.Forms.PictureBox
    Friend WithEvents pbStatistics As System.Windows.Forms.PictureBox
    Friend WithEvents pbPrebookVisit As System.Windows.Forms.PictureBox
    Friend WithEvents pbTimeReport As System.Windows.Forms.PictureBox
    Friend WithEvents lnkStatistics As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkSignInOnHold As System.Windows.Forms.LinkLabel
    Friend WithEvents pbSignOut As System.Windows.Forms.PictureBox
    Friend WithEvents lnkVisitors As System.Windows.Forms.LinkLabel
    Friend WithEvents lblLine7 As System.Windows.Forms.Label
    Friend WithEvents lnkSignOut As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkSolvezoTimeReport As System.Windows.Forms.LinkLabel
    Friend WithEvents picWIFI As System.Windows.Forms.PictureBox
    Friend WithEvents lblWifiStatus As System.Windows.Forms.Label
    Friend WithEvents lblSyncStatus As Label
    Friend WithEvents picSyncStatus As PictureBox

    ''' <summary>
    ''' Barcode readers type a whole code within this time per key; people type slower.
    ''' </summary>
    Private Const BARCODE_KEY_MILLISECONDS As Integer = 50

    ''' <summary>
    ''' True while UpdateLocation fills or selects the combo box, so the SelectedIndexChanged
    ''' handler ignores those changes.
    ''' </summary>
    Private _updatingLocation As Boolean

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The order matters: the page container is set before ChangeUser runs the start page command,
    ''' and the commands are bound to controls before that. ChangeUser refreshes the status itself,
    ''' so the handlers added after it still leave the panel filled.
    ''' </summary>
    Private Sub MainUI_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim app As ManagerApplication = ManagerApplication.Singleton
        app.Pages.Container = pnlPageContainer
        lblVersion.Text = Application.ProductVersion
        InitCommandControls()
        Localize()
        ChangeUser()
        AddHandler app.Status.StatusUpdated, AddressOf OnStatusUpdated
        AddHandler app.Pages.AfterPageShown, AddressOf OnPageShown
        AddHandler BarcodeDetected, AddressOf OnBarcodeDetected
        kbHook = New KeyboardHook
        barcodeTimer = New Timer With {.Interval = 200}
        ' The licence check runs off the UI thread, and its result arrives in
        ' bwLicenceCheck_RunWorkerCompleted.
        bwLicenceCheck.RunWorkerAsync()
    End Sub

    Private Sub MainUI_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        ' The status manager, page manager and BarcodeDetected outlive this form, so their
        ' handlers are removed here to stop calls to a closed form.
        RemoveHandler ManagerApplication.Singleton.Status.StatusUpdated, AddressOf OnStatusUpdated
        RemoveHandler ManagerApplication.Singleton.Pages.AfterPageShown, AddressOf OnPageShown
        RemoveHandler BarcodeDetected, AddressOf OnBarcodeDetected
        If kbHook IsNot Nothing Then kbHook.Dispose()
        kbHook = Nothing
    End Sub

    ''' <summary>
    ''' Binds the toolbar, menu and link controls to the commands they run.
    ''' </summary>
    Private Sub InitCommandControls()
        ' Several controls share one command, so the toolbar button, link and picture for a view
        ' all run the same code and follow the same enabled state.
        Dim cmds As SolveZoCommandManager = ManagerApplication.Singleton.Commands
        cmds.ViewStartPage.AddControl(tsbStartPage)
        cmds.ViewStartPage.AddControl(tsbHome)
        cmds.ViewStartPage.AddControl(lnkViewStartPage)
        cmds.ViewStartPage.AddControl(pbStartPage)
        cmds.StandardCommands.NavigateBack.AddControl(tsbNavigateBack)
        cmds.StandardCommands.NavigateForward.AddControl(tsbNavigateForward)
        cmds.ViewCheckIn.AddControl(mnuSolveZoIn)
        cmds.ViewCheckIn.AddControl(lnkSignIn)
        cmds.ViewCheckIn.AddControl(pbSignIn)
        cmds.ViewCheckOut.AddControl(mnuSolveZoOut)
        cmds.ViewCheckOut.AddControl(lnkSignOut)
        cmds.ViewCheckOut.AddControl(pbSignOut)
        cmds.ViewCheckInOnHold.AddControl(mnuSolveZoinOnHold)
        cmds.ViewCheckInOnHold.AddControl(lnkSignInOnHold)
        cmds.ViewCheckInOnHold.AddControl(pbPrebookVisit)
        cmds.ViewVisitorList.AddControl(lnkVisitors)
        cmds.ViewVisitorList.AddControl(pbVisitors)
        cmds.ViewSearchPage.AddControl(tsbSearchMenu)
        cmds.ViewReportPage.AddControl(tsbReports)
        cmds.ViewReportPage.AddControl(lnkStatistics)
        cmds.ViewReportPage.AddControl(pbStatistics)
        cmds.ViewSettingsPanel.AddControl(tsbSettings)
        cmds.ViewSettingsPanel.AddControl(lnkAdministration)
        cmds.ViewSettingsPanel.AddControl(pbAdministration)
        cmds.PrintCurrentPage.AddControl(tsbPrint)
        cmds.ViewHelp.AddControl(tsbHelp)
        cmds.ViewActiveVisits.AddControl(lnkShowCurrentlyLoggedIn)
        cmds.ViewTodaysVisits.AddControl(lnkShowTodaysVisits)
        cmds.ViewOnHoldVisits.AddControl(lnkShowOnHoldVisits)
        cmds.ViewOnLunch.AddControl(lnkShowOnLunchVisits)
        cmds.ViewCheckOutOldVisits.AddControl(lnkShowOldVisits)
        cmds.ViewStaffLoggedIn.AddControl(lnkShowLoggedInStaff)
    End Sub

    Public Sub Localize() Implements ILocalizable.Localize
        Dim st As ManagerStringTable = ManagerApplication.Singleton.Resources.Strings
        Text = st.MainUI_Text
        lnkSignIn.Text = st.MainUI_lnkSignIn
        lnkSignInOnHold.Text = st.MainUI_lnkSignInOnHold
        lnkVisitors.Text = st.MainUI_lnkVisitors
        lnkSignOut.Text = st.StartPageUI_lnkSignOut
        lnkStatistics.Text = st.StartPageUI_lnkStatistics
        lnkAdministration.Text = st.StartPageUI_lnkAdministration
        lnkSolvezoTimeReport.Text = st.StartPageUI_lnkTimeReport
        lnkShowCurrentlyLoggedIn.Text = st.StartPageUI_lnkViewCurrentlyLoggedIn
        lnkShowTodaysVisits.Text = st.StartPageUI_lnkViewTodaysVisits
        lnkShowOnHoldVisits.Text = st.StartPageUI_lnkViewOnHold
        lnkShowOldVisits.Text = st.StartPageUI_lnkViewOldVisits
    End Sub

    ''' <summary>
    ''' Shows the logged-in user, whose rights decide the locations and commands, and the start page.
    ''' </summary>
    Public Sub ChangeUser()
        ' Falls back to the user name when the display name is null or empty.
        Dim app As ManagerApplication = ManagerApplication.Singleton
        lblLoginUser.Text = If(String.IsNullOrEmpty(app.SelectedUser.DisplayName), app.SelectedUser.UserName, app.SelectedUser.DisplayName)
        ' Reloads the locations for the new user's rights but skips the page refresh, because the
        ' start page is shown next.
        UpdateLocation(True, False)
        lnkSolvezoTimeReport.Enabled = app.IsTimeReportActivated
        pbTimeReport.Enabled = app.IsTimeReportActivated
        DirectCast(StartPageUI.Provider.GetPage(), StartPageUI).InitCommandControls(False)
        app.Commands.ViewStartPage.Execute(Me)
        UpdateStatus()
    End Sub

    ''' <summary>
    ''' Fills the location list from the user's allowed locations and selects the current one.
    ''' </summary>
    Public Sub UpdateLocation(ByVal reloadLocations As Boolean, ByVal refreshPage As Boolean)
        ' Existing items are kept when reloadLocations is False, and only the selection is matched
        ' again.
        Dim app As ManagerApplication = ManagerApplication.Singleton
        _updatingLocation = True
        If reloadLocations Then
            cmbMyLocation.Items.Clear()
            For Each loc As Location In app.AllowedLocationList
                cmbMyLocation.Items.Add(loc)
            Next
            cmbMyLocation.DisplayMember = "LocationName"
        End If
        ' Selects the item whose ID number equals SelectedLocationID. If none matches, the
        ' selection and the location label stay as they were.
        For Each loc As Location In cmbMyLocation.Items
            If loc.ID.Number = app.SelectedLocationID Then
                cmbMyLocation.SelectedItem = loc
                lblUserLocation.Text = loc.LocationName
            End If
        Next
        ' The picker is shown only when there is a choice. With one allowed location the count is
        ' 1 and the panel is hidden.
        pnlMyLocation.Visible = cmbMyLocation.Items.Count > 1
        _updatingLocation = False
        If refreshPage Then UpdatePageInfo()
    End Sub

    Private Sub cmbMyLocation_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbMyLocation.SelectedIndexChanged
        ' Skips changes made by UpdateLocation, and a cleared selection, so only a user's pick
        ' changes the application's selected location.
        If _updatingLocation OrElse cmbMyLocation.SelectedItem Is Nothing Then Return
        Dim loc As Location = DirectCast(cmbMyLocation.SelectedItem, Location)
        ManagerApplication.Singleton.SetSelecteLocationID(loc.ID.Number)
        lblUserLocation.Text = loc.LocationName
        UpdatePageInfo()
        ' The counts of the new location are read; StatusUpdated then shows them.
        ManagerApplication.Singleton.Status.Update()
    End Sub

    Private Sub lblMyLocation_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles lblMyLocation.LinkClicked
        Using dlg As New LocationValidateDialogUI
            dlg.ShowDialog(Me)
        End Using
    End Sub

    ''' <summary>
    ''' Shows the info text and image of the active page in the bottom bar.
    ''' </summary>
    Public Sub UpdatePageInfo()
        ' With no active page, the bar is cleared instead of keeping the previous page's text and
        ' image.
        Dim page As PageManager.IPage = ManagerApplication.Singleton.Pages.ActivePage
        If page Is Nothing Then
            lblPageInfo.Text = String.Empty
            picPageInfo.Image = Nothing
        Else
            lblPageInfo.Text = page.InfoText
            picPageInfo.Image = page.InfoImage
        End If
    End Sub

    Private Sub OnPageShown(ByVal page As PageManager.IPage)
        UpdatePageInfo()
    End Sub

#Region " Status "

    ''' <summary>
    ''' StatusUpdated may be raised off the UI thread, so the refresh is posted with BeginInvoke and
    ''' the raiser does not wait. The session argument is not used.
    ''' </summary>
    Private Sub OnStatusUpdated(ByVal session As ServiceSession)
        If InvokeRequired Then
            BeginInvoke(New Action(AddressOf UpdateStatus))
        Else
            UpdateStatus()
        End If
    End Sub

    ''' <summary>
    ''' Shows the counts of the status manager in the status panel.
    ''' </summary>
    Public Sub UpdateStatus()
        ' Reads every count from the shared StatusManager. The labels show what it held at the
        ' time of the call, and nothing is read from the service here.
        Dim status As StatusManager = ManagerApplication.Singleton.Status
        _CurrentVisitCount = CInt(status.ActiveVisitCount)
        _TodaysVisitsCount = CInt(status.TodaysVisitCount)
        _OnHoldVisitCount = CInt(status.OnHoldCount)
        _OnLunchVisitCount = CInt(status.OnLunchCount)
        _OldVisitCount = CInt(status.OldVisitCount)
        lblCurrentVisitCount.Text = _CurrentVisitCount.ToString
        lblTodaysVisitsCount.Text = _TodaysVisitsCount.ToString
        lblOnHoldVisitCount.Text = _OnHoldVisitCount.ToString
        lblOnLunchVisitCount.Text = _OnLunchVisitCount.ToString
        lblOldVisitCount.Text = _OldVisitCount.ToString
        lblStaffLoggedInCount.Text = status.StaffLoggedInCount.ToString
        ' WiFi: the unused scratch codes, while the WiFi module is on. Sync: a warning while cloud
        ' sync is on and the sync computer has not synchronized for over five minutes.
        Dim app As ManagerApplication = ManagerApplication.Singleton
        ' The WiFi text is built on every call, even while the label is hidden.
        lblWifiStatus.Text = app.Resources.Strings.EditManageWiFiScratchCode_lblInfoTextHeader & ": " & status.WifiCount.ToString
        lblWifiStatus.Visible = app.GlobalSettings.WiFiModule.IsEnable AndAlso app.IsWIFIActivated
        picWIFI.Visible = lblWifiStatus.Visible
        lblSyncStatus.Text = VisitorLanguage.ElemId_CloudSyncStatus.Replace("PCNAME", app.GlobalSettings.SyncPcName)
        lblSyncStatus.Visible = status.SyncStatus <> 0 AndAlso app.GlobalSettings.CloudCompanySettings.ID > 0 AndAlso app.GlobalSettings.CloudCompanySettings.ActiveCloudNSMS
        picSyncStatus.Visible = lblSyncStatus.Visible
        ' The old visits panel appears only under ForceManualLogOut, and the staff panel only when
        ' the staff module is active.
        pnlOldVisits.Visible = ManagerApplication.Singleton.GlobalSettings.ForceManualLogOut
        pnlLoggedInStaff.Visible = ManagerApplication.Singleton.LocalSettings.ActivateStaffModule
    End Sub

    ''' <summary>
    ''' Every second: the status links follow the enabled state of their commands.
    ''' </summary>
    Private Sub tmrRefreshLinks_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrRefreshLinks.Tick
        ' Enabled states are polled on every tick, so the links follow changes such as a new
        ' user's rights without any event wiring.
        Dim cmds As SolveZoCommandManager = ManagerApplication.Singleton.Commands
        lnkShowCurrentlyLoggedIn.Enabled = cmds.ViewActiveVisits.Enabled
        lnkShowTodaysVisits.Enabled = cmds.ViewTodaysVisits.Enabled
        lnkShowOnHoldVisits.Enabled = cmds.ViewOnHoldVisits.Enabled
        lnkShowOnLunchVisits.Enabled = cmds.ViewOnLunch.Enabled
        lnkShowOldVisits.Enabled = cmds.ViewCheckOutOldVisits.Enabled
        lnkShowLoggedInStaff.Enabled = cmds.ViewStaffLoggedIn.Enabled
    End Sub

#End Region

#Region " Search "

    Private Sub tsbSearchExecute_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbSearchExecute.Click
        ' When the box text equals its SearchText value, the default arguments are kept and the
        ' search page opens with no filter. Otherwise, typing "ann" filters on visitor names
        ' containing "ann".
        Dim args As New ViewSearchPageCommand.Arguments
        If tstSearch.Text <> tstSearch.SearchText Then
            args.SearchOptions.FieldFilter = SolveZo.BusinessServices.IVisitOccasionServices.FieldFilterType.VisitorName
            args.SearchOptions.FieldFilterOp = SolveZo.BusinessServices.IVisitOccasionServices.FieldFilterOperation.Contains
            args.SearchOptions.FieldFilterValue = tstSearch.Text
        End If
        ManagerApplication.Singleton.Commands.ViewSearchPage.Execute(Me, args)
    End Sub

    ''' <summary>
    ''' Every second: the search fields are usable only with the search right.
    ''' </summary>
    Private Sub tmrRefreshSearchField_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrRefreshSearchField.Tick
        Dim allowed As Boolean = ManagerApplication.Singleton.Commands.ViewSearchPage.Enabled
        tstSearch.Enabled = allowed
        tsbSearchExecute.Enabled = allowed
    End Sub

    Private Sub previewHost_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles previewHost.TextChanged
        ' Trimmed, so text of only spaces keeps the search link disabled.
        linkFastSearchHost.Enabled = previewHost.Text.Trim <> String.Empty
    End Sub

    Private Sub previewHost_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles previewHost.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Marked handled so the Enter key does nothing more after starting the search.
            e.Handled = True
            SearchHost()
        End If
    End Sub

    Private Sub linkFastSearchHost_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles linkFastSearchHost.LinkClicked
        SearchHost()
    End Sub

    ''' <summary>
    ''' Opens the host list filtered on the typed name.
    ''' </summary>
    Private Sub SearchHost()
        ' The filter can be applied only after the command has shown the host list. If another
        ' page or no page is active, TryCast gives Nothing and the typed name is not passed on.
        ManagerApplication.Singleton.Commands.ViewHostList.Execute(Me)
        Dim page As HostListUI = TryCast(ManagerApplication.Singleton.Pages.ActivePage, HostListUI)
        If page IsNot Nothing Then page.txtSearch.Text = previewHost.Text.Trim
    End Sub

#End Region

    ''' <summary>
    ''' Runs what the start page's time report link runs.
    ''' </summary>
    Private Sub lnkSolvezoTimeReport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lnkSolvezoTimeReport.Click, pbTimeReport.Click
        ' Runs through the cached start page instance, the same one ChangeUser prepares.
        DirectCast(StartPageUI.Provider.GetPage(), StartPageUI).StartTimeReport()
    End Sub

#Region " User "

    Private Sub lblLoginUser_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLoginUser.Click, pbLoginUser.Click
        Using dlg As New ChangeUserUI
            dlg.ShowDialog(Me)
        End Using
    End Sub

#End Region

#Region " Licence "

    ''' <summary>
    ''' Saves a licence if none exists, then tests it. CheckLic must pass before IsValidLicence is
    ''' called, and modules are checked only for a valid licence.
    ''' </summary>
    Private Sub bwLicenceCheck_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bwLicenceCheck.DoWork
        Dim registration As New RegistrationUI()
        registration.SaveLicenceIfNotExist()
        _isValidLicence = registration.CheckLic() AndAlso registration.IsValidLicence()
        If _isValidLicence Then registration.CheckModulActivated()
    End Sub

    ''' <summary>
    ''' Without a valid licence the registration dialog opens; cancelling it closes the program.
    ''' With one, the windows follow the licence's modules.
    ''' </summary>
    Private Sub bwLicenceCheck_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bwLicenceCheck.RunWorkerCompleted
        ' On success ChangeUser runs again, so items such as the time report link follow the
        ' modules just checked.
        If Not _isValidLicence Then ShowRegistration() Else ChangeUser()
    End Sub

    Private Sub tsbLicense_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbLicense.Click
        ShowRegistration()
    End Sub

    Private Sub ShowRegistration()
        Dim registration As New RegistrationUI()
        ' The program closes only when the dialog is cancelled and no valid licence was found.
        ' Cancelling it from the toolbar with a valid licence just returns.
        If registration.ShowDialog(Me) = DialogResult.Cancel AndAlso Not _isValidLicence Then
            Close()
        End If
    End Sub

#End Region

#Region " Keyboard "

    Private Sub MainUI_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        ' F11 opens the emergency list as a modal dialog over this window.
        If e.KeyCode = Keys.F11 Then
            e.Handled = True
            Using dlg As New EmergencyListUI
                dlg.ShowDialog(Me)
            End Using
        End If
    End Sub

    ''' <summary>
    ''' Collects keys typed fast one after another; Enter after such a run is a barcode.
    ''' </summary>
    Private Sub kbHook_KeyDown(ByVal key As Keys) Handles kbHook.KeyDown
        ' Example: "1", "2", "3" each within 50 ms of the previous key, then Enter, gives the
        ' buffer "123" and starts the timer. If any gap, including the one before Enter, exceeds
        ' 50 ms, the buffer is cleared first and hand typing never qualifies.
        Dim now As DateTime = DateTime.Now
        If (now - _lastKeyStroke).TotalMilliseconds > BARCODE_KEY_MILLISECONDS Then barcodeInput = String.Empty
        _lastKeyStroke = now
        If key = Keys.Enter Then
            ' The buffer must be non-null and hold at least two characters, so a lone key followed
            ' by Enter is ignored. The buffer is cleared after every Enter.
            If barcodeInput IsNot Nothing AndAlso barcodeInput.Length > 1 Then
                barcodeTimer.Tag = barcodeInput
                barcodeTimer.Start()
            End If
            barcodeInput = String.Empty
        ElseIf key >= Keys.D0 AndAlso key <= Keys.Z Then
            barcodeInput &= ChrW(key)
        End If
    End Sub

    Private Sub barcodeTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles barcodeTimer.Tick
        ' Stopped first so each detected code is raised once.
        barcodeTimer.Stop()
        RaiseEvent BarcodeDetected(CStr(barcodeTimer.Tag))
    End Sub

    ''' <summary>
    ''' A scanned code of a prebooked visit (its card id, e.g. "VL123", or the id alone as badges
    ''' print it) activates that visit; its badge prints as the local settings for activation by
    ''' scan code say. Other codes are no visit's.
    ''' </summary>
    Private Sub OnBarcodeDetected(ByVal barcode As String)
        ' "VL123" becomes "123" and passes the test, while "ABC" fails it. The filter below still
        ' uses the code exactly as scanned.
        If Not IsNumeric(barcode.Replace("VL", "")) Then Return
        Dim options As New SolveZo.BusinessServices.IVisitOccasionServices.GetListOptions With {
            .Scope = SolveZo.BusinessServices.IVisitOccasionServices.GetListOptions.ScopeType.OnHold,
            .FieldFilter = SolveZo.BusinessServices.IVisitOccasionServices.FieldFilterType.VisitorCardID,
            .FieldFilterOp = SolveZo.BusinessServices.IVisitOccasionServices.FieldFilterOperation.Equal, .FieldFilterValue = barcode}
        ' Reads the on-hold visits whose visitor card id equals the scanned code, and passes the
        ' result list to the activation command.
        Dim bs As New SolveZo.BusinessServices.BsOccasionGetList(ManagerApplication.Singleton.GlobalSettings.UserDefinedFields, options)
        bs.Execute()
        With ManagerApplication.Singleton.Commands.LoginOnHoldOccasion
            ' The flag is set only for this call, so the command can tell a scan from other runs,
            ' and is reset right after so later runs from menus or links are not treated as scans.
            .ByScanCode = True
            .Execute(Me, bs.Result)
            .ByScanCode = False
        End With
    End Sub

#End Region

End Class
