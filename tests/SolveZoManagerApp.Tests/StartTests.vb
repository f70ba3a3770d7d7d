Imports Alnovik.BusinessServices
Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices

''' <summary>
''' The start of the Manager as Main runs it: provider from the settings file, settings, login,
''' main window with the start page and the status panel.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub FirstStart_OnNewDatabase_MakesSuperuserAndShowsStartPage()
        NewDatabase()
        Dim failure As Exception = ManagerRun.Run(
            Function() New ManagerApplication(),
            Function(o)
                Dim app As ManagerApplication = DirectCast(o, ManagerApplication)
                If app.MainForm Is Nothing OrElse Not app.MainForm.Visible Then Return False
                Assert.True(app.SelectedUser.IsSuperUser)
                Assert.IsType(Of StartPageUI)(app.Pages.ActivePage)
                Assert.Equal("0", Find(Of Label)(app.MainForm, "lblCurrentVisitCount").Text)
                Return True
            End Function)
        Assert.Null(failure)
    End Sub

    <Fact>
    Public Sub Start_WithUsers_RefusesWrongPassword()
        NewDatabase()
        Dim user As New User With {.UserName = "reception", .DisplayName = "Reception", .Password = "secret", .IsSuperUser = True}
        Dim save As New BsUserSave(user, True)
        save.Execute()
        Dim refused As Boolean = False
        Dim app As ManagerApplication = Nothing
        Dim failure As Exception = ManagerRun.Run(
            Function()
                app = New ManagerApplication()
                Return app
            End Function,
            Function(o)
                Dim login As LoginUI = OpenForm(Of LoginUI)()
                If login Is Nothing OrElse Not login.Visible Then Return False
                Find(Of TextBox)(login, "txtUsername").Text = "reception"
                Find(Of TextBox)(login, "txtPassword").Text = "wrong"
                Find(Of Button)(login, "btnOk").PerformClick()
                refused = Find(Of Label)(login, "lblFailedMessage").Visible
                Find(Of TextBox)(login, "txtUsername").Text = "solvezo"
                Find(Of TextBox)(login, "txtPassword").Text = "<MASTER_PASSWORD>"
                Find(Of Button)(login, "btnOk").PerformClick()
                refused = refused AndAlso Find(Of Label)(login, "lblFailedMessage").Visible
                Return True
            End Function)
        Assert.Null(failure)
        Assert.True(refused)
        Assert.Null(app.MainForm)
    End Sub

    <Fact>
    Public Sub MainWindow_CountsAVisitSignedIn()
        NewDatabase()
        Dim saved As Boolean = False
        Dim failure As Exception = ManagerRun.Run(
            Function() New ManagerApplication(),
            Function(o)
                Dim app As ManagerApplication = DirectCast(o, ManagerApplication)
                If app.MainForm Is Nothing OrElse Not app.MainForm.Visible Then Return False
                If Not saved Then
                    Dim vo As New VisitOccasion
                    vo.Visitor = New Visitor("Anna Visitor", "ACME")
                    vo.Location.ID.Number = app.SelectedLocationID
                    vo.LoginTime.Value = Date.Now
                    vo.ValidToTime.Value = Date.Now.AddHours(4)
                    Dim svc As New BsOccasionSave(vo, False)
                    svc.Execute()
                    saved = True
                    Return False
                End If
                Return Find(Of Label)(app.MainForm, "lblCurrentVisitCount").Text = "1"
            End Function, 30)
        Assert.Null(failure)
    End Sub

    ''' <summary>
    ''' Raises a protected On... event method of a control, as a user's click or key does.
    ''' </summary>
    Private Shared Sub Raise(ByVal control As Control, ByVal method As String, ByVal args As EventArgs)
        control.GetType().GetMethod(method, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance, Nothing, {args.GetType()}, Nothing).Invoke(control, {args})
    End Sub

    ''' <summary>
    ''' Lets the program run until the condition holds or the seconds pass.
    ''' </summary>
    Private Shared Function Until(ByVal condition As Func(Of Boolean), Optional ByVal seconds As Integer = 15) As Boolean
        Dim ends As Date = Date.Now.AddSeconds(seconds)
        While Not condition() AndAlso Date.Now < ends
            Application.DoEvents()
            Threading.Thread.Sleep(50)
        End While
        Return condition()
    End Function

    ''' <summary>
    ''' Behind the licence check: the modules a confirmed licence would turn on.
    ''' </summary>
    Private Shared Sub SetModules(ByVal app As ManagerApplication, ByVal ParamArray modules As String())
        GetType(SolveZo.Common.SolveZoApplicationBase).GetField("Modules", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(app, modules.ToList())
    End Sub

    ''' <summary>
    ''' The tries to start the TimeReport from the program's folder that the event log holds: the
    ''' test host's folder holds no TimeReport, so each try is logged there with the path.
    ''' </summary>
    Private Shared Function TimeReportTries() As Integer
        Dim log As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "SolveZo", "Log", "SolveZo_" & Date.Today.ToString("yyyyMMdd") & ".log")
        Dim exe As String = Path.Combine(Application.StartupPath, "SolveZo.TimeReport.App.exe")
        Return If(File.Exists(log), File.ReadAllLines(log).Count(Function(l) l.Contains(exe)), 0)
    End Function

    <Fact>
    Public Sub MainWindow_ShowsTitleAdministrationAndWifi()
        ManagerRun.WithMainWindow(
            Sub(app)
                Assert.Equal("SolveZo Manager", app.MainForm.Text)
                Assert.True(Find(Of LinkLabel)(app.MainForm, "lnkAdministration").Visible)
                Assert.True(Find(Of PictureBox)(app.MainForm, "pbAdministration").Visible)
                app.GlobalSettings.WiFiModule.IsEnable = True
                SetModules(app, "WIFI")
                DirectCast(app.MainForm, MainUI).UpdateStatus()
                Assert.True(Find(Of Label)(app.MainForm, "lblWifiStatus").Visible)
                Assert.False(Find(Of Label)(app.MainForm, "lblSyncStatus").Visible)
            End Sub)
    End Sub

    <Fact>
    Public Sub TimeReport_StartsFromStartPageAndMainWindow()
        Dim started As Integer = 0
        Assert.True(File.Exists(Path.Combine(Path.GetDirectoryName(GetType(ManagerApplication).Assembly.Location), "SolveZo.TimeReport.App.exe")))
        ManagerRun.WithMainWindow(
            Sub(app)
                SetModules(app, "TimeReport")
                DirectCast(app.MainForm, MainUI).ChangeUser()
                Dim link As LinkLabel = Find(Of LinkLabel)(DirectCast(app.Pages.ActivePage, Control), "lnkTimeReport")
                Dim picture As PictureBox = Find(Of PictureBox)(app.MainForm, "pbTimeReport")
                Assert.True(link.Links(0).Enabled)
                For Each click As Action In {Sub() Raise(link, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(link.Links(0))), Sub() Raise(picture, "OnClick", EventArgs.Empty)}
                    Dim tries As Integer = TimeReportTries()
                    click()
                    If Until(Function() TimeReportTries() > tries) Then started += 1
                Next
            End Sub)
        Assert.Equal(2, started)
    End Sub

    <Fact>
    Public Sub StatusPanel_RefreshesOnItsTimer()
        ManagerRun.WithMainWindow(
            Sub(app)
                Dim vo As New VisitOccasion With {.Visitor = New Visitor("Anna Visitor", "ACME")}
                vo.Location.ID.Number = app.SelectedLocationID
                vo.LoginTime.Value = Date.Now
                Call New BsOccasionSave(vo, False).Execute()
                ' A refresh of the 3-second timer that is still running skips this one; the next shows it.
                Assert.True(Until(Function() Find(Of Label)(app.MainForm, "lblCurrentVisitCount").Text = "1"))
                ' A sign-out that the status manager is not told of, as from a kiosk.
                vo.LogoutTime.Value = Date.Now
                Call New BsOccasionUpdateLogOut(vo).Execute()
                Assert.True(Until(Function() Find(Of Label)(app.MainForm, "lblCurrentVisitCount").Text = "0"))
            End Sub)
    End Sub

    <Fact>
    Public Sub MyLocation_ShowsTheCountsOfTheChosenLocation()
        ManagerRun.WithMainWindow(
            Sub(app)
                Dim annex As New Location With {.LocationName = "Annex"}
                Call New BsLocationSave(annex).Execute()
                app.SelectedUser.AllowedLocationList.AddRange(app.AllowedLocationList)
                app.SelectedUser.AllowedLocationList.Add(annex)
                Call New BsUserLocationSaveUser(app.SelectedUser).Execute()
                app.SetSelectedUser(app.SelectedUser)
                DirectCast(app.MainForm, MainUI).UpdateLocation(True, False)
                Dim vo As New VisitOccasion With {.Visitor = New Visitor("Anna Visitor", "ACME")}
                vo.Location.ID.Number = annex.ID.Number
                vo.LoginTime.Value = Date.Now
                Call New BsOccasionSave(vo, False).Execute()
                Dim combo As ComboBox = Find(Of ComboBox)(app.MainForm, "cmbMyLocation")
                combo.SelectedItem = combo.Items.Cast(Of Location)().Single(Function(l) l.ID.Number = annex.ID.Number)
                ' A refresh of the 3-second timer that is still running skips this one; the next shows it.
                Assert.True(Until(Function() Find(Of Label)(app.MainForm, "lblCurrentVisitCount").Text = "1"))
            End Sub)
    End Sub

    <Fact>
    Public Sub ScannedCode_ActivatesThePrebookedVisit()
        ManagerRun.WithMainWindow(
            Sub(app)
                Dim vo As New VisitOccasion With {.Visitor = New Visitor("Bo Visitor", "ACME")}
                vo.Location.ID.Number = app.SelectedLocationID
                vo.PrebookedTime.Value = Date.Now
                vo.ValidToTime.Value = Date.Now.AddHours(4)
                Call New BsOccasionSave(vo, False).Execute()
                Dim keyDown As Reflection.MethodInfo = GetType(MainUI).GetMethod("kbHook_KeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                For Each c As Char In "VL" & vo.ID.Number & vbCr
                    keyDown.Invoke(app.MainForm, {CType(AscW(c), Keys)})
                Next
                Assert.True(Until(Function() Find(Of Label)(app.MainForm, "lblCurrentVisitCount").Text = "1"))
            End Sub)
    End Sub

    <Fact>
    Public Sub QuickHostLookup_ListsTheTypedHost()
        ManagerRun.WithMainWindow(
            Sub(app)
                Dim box As TextBox = Find(Of TextBox)(app.MainForm, "previewHost")
                box.Text = "Hugo"
                Raise(box, "OnKeyDown", New KeyEventArgs(Keys.Enter))
                Assert.Equal("Hugo", Find(Of TextBox)(Assert.IsType(Of HostListUI)(app.Pages.ActivePage), "txtSearch").Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub StartPage_QuickAddGroupLink_OpensOneDialog()
        ManagerRun.WithMainWindow(
            Sub(app)
                Dim opened As Integer = 0
                Dim idle As EventHandler = Sub(s, e)
                                               Dim dlg As QuickAddGroupUI = OpenForm(Of QuickAddGroupUI)()
                                               If dlg Is Nothing OrElse Not dlg.Visible Then Return
                                               opened += 1
                                               dlg.Close()
                                           End Sub
                AddHandler Application.Idle, idle
                Dim link As LinkLabel = Find(Of LinkLabel)(DirectCast(app.Pages.ActivePage, Control), "lnkQuickAddGroup")
                ' A click on a link raises Click, then LinkClicked.
                Raise(link, "OnClick", EventArgs.Empty)
                Raise(link, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(link.Links(0)))
                RemoveHandler Application.Idle, idle
                Assert.Equal(1, opened)
            End Sub)
    End Sub

    <Fact>
    Public Sub VisitInfo_ShowsTheVisitsDatesAndBadges()
        ManagerRun.WithMainWindow(
            Sub(app)
                Dim vo As New VisitOccasion With {.Visitor = New Visitor("Anna Visitor", "ACME")}
                vo.Location.ID.Number = app.SelectedLocationID
                vo.LoginTime.Value = Date.Today.AddDays(-1).AddHours(9)
                vo.ValidToTime.Value = Date.Today.AddDays(3).AddHours(17)
                Call New BsOccasionSave(vo, False).Execute()
                app.LocalSettings.BadgePrinterList.Insert(0, New BadgePrinter With {.BadgeId = app.GlobalSettings.BadgeList.First(Function(b) b.IsVisible AndAlso b.IsActive).ID, .UseBadgePrinting = True})
                app.Commands.ViewVisitInfo.Execute(app.MainForm, vo)
                Dim info As VisitInfoUI = OpenForm(Of VisitInfoUI)()
                Assert.Equal(vo.ValidToTime.Value.Date, Find(Of DateTimePicker)(info, "dtpNewDate").Value.Date)
                Assert.Equal(17, Find(Of DateTimePicker)(info, "dtpNewTime").Value.Hour)
                Assert.Equal(vo.LoginTime.Value.Date, Find(Of DateTimePicker)(info, "dtpCreateDate").Value.Date)
                Assert.Equal(1, Find(Of ComboBox)(info, "cmbBadge").Items.Count)
                info.Close()
            End Sub)
    End Sub

    <Fact>
    Public Sub PrintCurrentPage_PreviewsTheListWithoutAStandardPrinter()
        ManagerRun.WithMainWindow(
            Sub(app)
                Dim vo As New VisitOccasion With {.Visitor = New Visitor("Anna Visitor", "ACME")}
                vo.Location.ID.Number = app.SelectedLocationID
                vo.LoginTime.Value = Date.Now
                Call New BsOccasionSave(vo, False).Execute()
                app.Pages.TryShowPage(TodaysVisitsUI.Provider)
                Dim previewed As Boolean = False
                Dim idle As EventHandler = Sub(s, e)
                                               Dim dlg As PrintPreviewDialog = OpenForm(Of PrintPreviewDialog)()
                                               If dlg Is Nothing OrElse Not dlg.Visible Then Return
                                               previewed = True
                                               dlg.Close()
                                           End Sub
                AddHandler Application.Idle, idle
                app.Commands.PrintCurrentPage.Execute(app.MainForm)
                RemoveHandler Application.Idle, idle
                Assert.False(app.LocalSettings.UseStandardPrinting)
                Assert.True(previewed)
            End Sub)
    End Sub

End Class
