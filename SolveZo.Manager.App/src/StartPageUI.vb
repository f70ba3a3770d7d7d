' Start page of the manager application: on load it shows the brand logo, binds its links to the
' shared command objects and enables each command from the signed-in user's rights. LocalizePage
' fills every caption from the string table. A super user gets every command, and other users get
' only what their allowed command lists permit. The time report link, or a call to the public
' StartTimeReport, runs a worker thread. That thread closes any running time report process,
' starts the executable from the startup folder, waits, and then brings its window to the front.
Imports SolveZo.Common
Imports SolveZo.BusinessObjects
Public Class StartPageUI
    Inherits PageBase

    ''' <summary>
    ''' Shared, so every caller that asks this provider for the page goes through the same instance
    ''' of the provider.
    ''' </summary>
    Public Shared Provider As New GenericSingletonPageProvider(Of StartPageUI)

    ''' <summary>
    ''' string for the process name of the time report
    ''' </summary>
    ''' <remarks></remarks>
    Private Const TIMEREPORTFILENAME As String = "SolveZo.TimeReport.App"
    ''' <summary>
    ''' Switches the user interface to the foreground
    ''' </summary>
    ''' <param name="hWndChild"></param>
    ''' <param name="hWndParent"></param>
    ''' <remarks></remarks>
    <System.Runtime.InteropServices.DllImport("User32", EntryPoint:="SwitchToThisWindow", ExactSpelling:=True, CharSet:=System.Runtime.InteropServices.CharSet.Auto)> _
    Public Shared Sub SwitchToThisWindow(ByVal hWndChild As IntPtr, ByVal hWndParent As Boolean)

    End Sub
    Private Sub StartPageUI_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' For a brand not listed here, the logo keeps whatever image the designer set.
        Select Case ManagerApplication.Singleton.ApplicationBrand
            Case SolveZoApplicationBase.ApplicationBrands.ConnectVisitChina
                pbLogo.Image = Common.My.Resources.Resources.connectvisit_logo
            Case SolveZoApplicationBase.ApplicationBrands.EasyVisit
                pbLogo.Image = Common.My.Resources.Resources.easyvisit_logo
            Case SolveZoApplicationBase.ApplicationBrands.VisitMe
                pbLogo.Image = Common.My.Resources.Resources.visitme_logo
        End Select
        Dim active As Boolean = ManagerApplication.Singleton.IsTimeReportActivated
        ' The time report link is not bound to a command, so it is switched directly on the
        ' LinkLabel's first link. InitCommandControls sets it again with the user's rights taken
        ' into account.
        lnkTimeReport.Links(0).Enabled = active
        If active Then
            lnkTimeReport.LinkBehavior = LinkBehavior.HoverUnderline
        Else
            lnkTimeReport.LinkBehavior = LinkBehavior.NeverUnderline
        End If
        InitCommandControls()
    End Sub
    ''' <summary>
    ''' Passing False skips the control bindings and only recomputes the Enabled flags from the
    ''' current user and lists.
    ''' </summary>
    Public Sub InitCommandControls(Optional ByVal addcommand As Boolean = True)

        Dim cmds As SolveZoCommandManager = ManagerApplication.Singleton.Commands
        If addcommand = True Then
            cmds.ViewCheckIn.AddControl(lnkSignIn)
            cmds.ViewCheckOut.AddControl(lnkSignOut)
            cmds.ViewVisitorList.AddControl(lnkVisitors)
            cmds.ViewActiveVisits.AddControl(lnkViewCurrentlyLoggedIn)
            cmds.ViewTodaysVisits.AddControl(lnkViewTodaysVisits)
            cmds.ViewSearchPage.AddControl(lnkSearchOccasions)
            cmds.ViewSettingsPanel.AddControl(lnkAdminPanel)
            ' The panel, picture and info label go on the same command as the admin link, so the
            ' whole administration block follows one enabled state.
            cmds.ViewSettingsPanel.AddControl(Panel5)
            cmds.ViewSettingsPanel.AddControl(PictureBox5)
            cmds.ViewSettingsPanel.AddControl(lblAdministrationInfo)
            cmds.ViewReportPage.AddControl(lnkStatistics)
            cmds.ViewCheckOutOldVisits.AddControl(lnkViewOldVisits)
            cmds.ViewOnHoldVisits.AddControl(lnkViewOnHold)
            cmds.ViewCheckInOnHold.AddControl(lnkSignInOnHold)
            ' Both lnkViewOnHold and this link are bound to ViewOnHoldVisits, so they are always
            ' enabled or disabled together.
            cmds.ViewOnHoldVisits.AddControl(lnkShowPrebookedVisitor)
            ' A bound link runs its command on Click; no LinkClicked handler runs it again.
            cmds.QuickAddGroup.AddControl(lnkQuickAddGroup)
            cmds.ViewImportVisitorList.AddControl(lnkImportVisitor)
            cmds.ViewImportPrebookedList.AddControl(lnkImportPrebookedVisits)

        End If
        ' Each check below starts with IsSuperUser OrElse, so a super user gets every command
        ' regardless of the allowed lists.
        Dim IsSuperUser As Boolean = ManagerApplication.Singleton.SelectedUser.IsSuperUser
        Dim user_cmds As AllowedCommandList = ManagerApplication.Singleton.AllowedUserCommandList

        cmds.ViewCheckIn.Enabled = IsSuperUser OrElse user_cmds.IsCommandAllowed(RoleCommand.UserRoleCommand.SignIn)
        cmds.ViewCheckOut.Enabled = IsSuperUser OrElse user_cmds.IsCommandAllowed(RoleCommand.UserRoleCommand.ViewSignOut)
        cmds.ViewVisitorList.Enabled = IsSuperUser OrElse user_cmds.IsCommandAllowed(RoleCommand.UserRoleCommand.ViewVisitors)
        cmds.ViewActiveVisits.Enabled = IsSuperUser OrElse user_cmds.IsCommandAllowed(RoleCommand.UserRoleCommand.ViewSignInVisits)
        cmds.ViewTodaysVisits.Enabled = IsSuperUser OrElse user_cmds.IsCommandAllowed(RoleCommand.UserRoleCommand.ViewTodayVisits)
        cmds.ViewSearchPage.Enabled = IsSuperUser OrElse user_cmds.IsCommandAllowed(RoleCommand.UserRoleCommand.EnableSearch)
        ' The settings panel uses the admin command list rather than the user list. It is enabled
        ' as soon as that list holds at least one entry.
        cmds.ViewSettingsPanel.Enabled = IsSuperUser OrElse ManagerApplication.Singleton.AllowedAdminCommandList.Count > 0
        cmds.ViewReportPage.Enabled = IsSuperUser OrElse user_cmds.IsCommandAllowed(RoleCommand.UserRoleCommand.ViewStatistic)
        cmds.ViewCheckOutOldVisits.Enabled = IsSuperUser OrElse user_cmds.IsCommandAllowed(RoleCommand.UserRoleCommand.ViewNotSignOutOldVisits)
        cmds.ViewCheckInOnHold.Enabled = IsSuperUser OrElse user_cmds.IsCommandAllowed(RoleCommand.UserRoleCommand.PrebookVisit)
        ' This needs two rights. A user with PrebookVisit but not ViewPrebookedVisits gets
        ' ViewCheckInOnHold and ViewImportPrebookedList enabled here, but ViewOnHoldVisits,
        ' QuickAddGroup and ViewImportVisitorList stay disabled.
        cmds.ViewOnHoldVisits.Enabled = IsSuperUser OrElse (user_cmds.IsCommandAllowed(RoleCommand.UserRoleCommand.PrebookVisit) AndAlso user_cmds.IsCommandAllowed(RoleCommand.UserRoleCommand.ViewPrebookedVisits))
        cmds.QuickAddGroup.Enabled = IsSuperUser OrElse (user_cmds.IsCommandAllowed(RoleCommand.UserRoleCommand.PrebookVisit) AndAlso user_cmds.IsCommandAllowed(RoleCommand.UserRoleCommand.QuickAddGroup))
        cmds.ViewImportVisitorList.Enabled = IsSuperUser OrElse (user_cmds.IsCommandAllowed(RoleCommand.UserRoleCommand.PrebookVisit) AndAlso user_cmds.IsCommandAllowed(RoleCommand.UserRoleCommand.ImportVisitors))
        cmds.ViewImportPrebookedList.Enabled = IsSuperUser OrElse user_cmds.IsCommandAllowed(RoleCommand.UserRoleCommand.PrebookVisit)
        ' Activation is checked outside the super-user test. If the time report is not activated,
        ' the link is disabled even for a super user.
        lnkTimeReport.Links(0).Enabled = ManagerApplication.Singleton.IsTimeReportActivated AndAlso (IsSuperUser OrElse user_cmds.IsCommandAllowed(RoleCommand.UserRoleCommand.ViewTimeReport))
        ' An enabled link underlines on hover, and a disabled one never underlines, so it does not
        ' look clickable.
        If lnkTimeReport.Links(0).Enabled Then
            lnkTimeReport.LinkBehavior = LinkBehavior.HoverUnderline
        Else
            lnkTimeReport.LinkBehavior = LinkBehavior.NeverUnderline
        End If
    End Sub
    Protected Overrides Sub LocalizePage(ByVal strings As Common.ManagerStringTable)
        With strings
            lblVisit.Text = .StartPageUI_lblVisit
            lnkSignIn.Text = .StartPageUI_lnkSignIn
            lnkSignOut.Text = .StartPageUI_lnkSignOut
            ' The visitors link borrows its caption from the MainUI entry, and the quick-add link
            ' below borrows the SignInOnHoldUI entry.
            lnkVisitors.Text = .MainUI_lnkVisitors
            lblSerach.Text = .StartPageUI_lblSerach
            lnkSearchOccasions.Text = .StartPageUI_lnkSearchOccasions
            lnkViewCurrentlyLoggedIn.Text = .StartPageUI_lnkViewCurrentlyLoggedIn
            lnkViewTodaysVisits.Text = .StartPageUI_lnkViewTodaysVisits
            lnkStatistics.Text = .StartPageUI_lnkStatistics
            lblStatisticsInfo.Text = .StartPageUI_lblStatisticsInfo
            lnkAdminPanel.Text = .StartPageUI_lnkAdministration
            ' The administration text goes through ApplyMacros before display, unlike the other
            ' captions, which are assigned as stored.
            lblAdministrationInfo.Text = .ApplyMacros(.StartPageUI_lblAdministration)
            lnkViewOldVisits.Text = .StartPageUI_lnkViewOldVisits
            lnkViewOnHold.Text = .StartPageUI_lnkViewOnHold
            lnkSignInOnHold.Text = .StartPageUI_lnkSignInOnHold
            lnkImportPrebookedVisits.Text = .StartPageUI_lnkImportPrebookedVisits
            lnkImportVisitor.Text = .StartPageUI_lnkImportVisitor
            PageHeader1.InfoHeaderText = .StartPageUI_InfoHeaderText
            lblPrebookVisit.Text = .StartPageUI_lblPrebookVisit
            lnkShowPrebookedVisitor.Text = .StartPageUI_lnkShowPrebookedVisitor
            lnkQuickAddGroup.Text = .SignInOnHoldUI_lnkQuickAddGroup
            lnkTimeReport.Text = .StartPageUI_lnkTimeReport
            lblShowTimeReport.Text = .StartPageUI_lblShowTimeReport
        End With
        ' Every caption has just been reset from the string table, so a second call to
        ' LocalizePage does not append the shortcut hint twice. For example, the sign-in link ends
        ' up as its localized text followed by " (Ctrl + R)".
        If ManagerApplication.Singleton.LocalSettings.UseShortCutKeys Then
            lnkSignIn.Text = lnkSignIn.Text & " (Ctrl + R)"
            lnkSearchOccasions.Text = lnkSearchOccasions.Text & " (Ctrl + S)"
            lnkViewCurrentlyLoggedIn.Text = lnkViewCurrentlyLoggedIn.Text & " (Ctrl + Q)"
            lnkViewTodaysVisits.Text = lnkViewTodaysVisits.Text & " (Ctrl + D)"
            lnkViewOnHold.Text = lnkViewOnHold.Text & " (Ctrl + B)"
            lnkSignInOnHold.Text = lnkSignInOnHold.Text & " (Ctrl + F)"
        End If
    End Sub

    Private Sub lnkShowTimeReport_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkTimeReport.LinkClicked
        StartTimeReport()
    End Sub
    ''' <summary>
    ''' Starts the time report; the main window's time report link and picture run it too.
    ''' </summary>
    Public Sub StartTimeReport()
        ' The work runs off the UI thread because it scans processes and sleeps five seconds. As a
        ' background thread, it does not keep the application alive at exit.
        Dim trstartThread As New System.Threading.Thread(New Threading.ThreadStart(AddressOf RestartTimeReport))
        trstartThread.IsBackground = True
        trstartThread.Start()
    End Sub
    Private Sub RestartTimeReport()
        ' An unhandled exception on this worker thread would end the application, so every failure
        ' is caught and written to the event log instead.
        Try
            ' Any running instance is closed first, so the start below always opens a fresh time
            ' report.
            If IsProcessRunning(TIMEREPORTFILENAME) Then
                CloseProcess(TIMEREPORTFILENAME)
            End If
            ' Disposing the Process object releases its handle only; the started program keeps
            ' running.
            Using TimeReport As New System.Diagnostics.Process()
            TimeReport.StartInfo.FileName = GetTimerReportPath()
            TimeReport.Start()
            ' The wait gives the new process time to create its main window. MainWindowHandle is
            ' IntPtr.Zero until such a window exists.
            System.Threading.Thread.Sleep(5000)
            SwitchToThisWindow(TimeReport.MainWindowHandle, True)
            End Using
        Catch ex As Exception
            ' The log entry includes the resolved executable path, so a wrong startup folder shows
            ' up in the message.
            Alnovik.BusinessServices.LogEvent.AddEventLog(Me, "StartPageUI:RestartTimeReport:" & GetTimerReportPath() & ": " & ex.Message, "SolveZo", EventLogEntryType.Error, 0)
        End Try
    End Sub
    ''' <summary>
    ''' Checks if a process is running
    ''' </summary>
    ''' <param name="name"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function IsProcessRunning(ByVal name As String) As Boolean
        ' ProcessName has no ".exe" extension, so the bare name in TIMEREPORTFILENAME matches it.
        ' StartsWith is a case-sensitive prefix test, so a process named
        ' "SolveZo.TimeReport.App.Helper" would also count as running.
        Dim processes = System.Diagnostics.Process.GetProcesses()
        For Each p As System.Diagnostics.Process In processes
            If p.ProcessName.StartsWith(name) Then Return True
        Next
        Return False
    End Function
    ''' <summary>
    ''' Closes a process
    ''' </summary>
    ''' <param name="name"></param>
    ''' <remarks></remarks>
    Public Sub CloseProcess(ByVal name As String)
        Dim processes = System.Diagnostics.Process.GetProcesses()
        For Each p As System.Diagnostics.Process In processes
            If p.ProcessName.StartsWith(name) Then
                ' CloseMainWindow returns False when the process has no main window or the close
                ' message cannot be sent. Only then is the process killed outright.
                If Not p.CloseMainWindow Then p.Kill()
            End If
        Next
    End Sub
    ''' <summary>
    ''' Finds the path for the service
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetServicePath() As String
        ' The service executable is expected in the same folder the running application was
        ' started from.
        Dim servicePath As String = System.Windows.Forms.Application.StartupPath
        servicePath = IO.Path.Combine(servicePath, "SolveZo.WindowsService.exe")
        Return servicePath
    End Function

    ''' <summary>
    ''' Finds the path for the timereport
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetTimerReportPath() As String
        Dim servicePath As String = System.Windows.Forms.Application.StartupPath
        ' This gives "SolveZo.TimeReport.App.exe" in the application's own startup folder, where the
        ' Manager's build puts the TimeReport.
        servicePath = IO.Path.Combine(servicePath, TIMEREPORTFILENAME & ".exe")
        Return servicePath
    End Function
End Class
