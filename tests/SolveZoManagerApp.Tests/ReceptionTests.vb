Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices
Imports ColumnTypeEnum = SolveZo.Manager.App.VisitOccasionListColumnManager.ColumnTypeEnum

''' <summary>
''' The daily jobs of the reception in the started Manager, on a new database.
''' </summary>
Public Class ReceptionTests

    Private Shared Function ListOf(ByVal page As Object) As VisitOccasionList
        Return Find(Of VisitOccasionList)(DirectCast(page, Control), "lvwOccasions")
    End Function

    ''' <summary>
    ''' The toolbar or context-menu item of that name on the page.
    ''' </summary>
    Private Shared Function Item(ByVal owner As Control, ByVal name As String) As ToolStripItem
        For Each c As Control In owner.Controls
            Dim found As ToolStripItem = If(TypeOf c Is ToolStrip, DirectCast(c, ToolStrip).Items.Find(name, True).FirstOrDefault(), Nothing)
            If found Is Nothing AndAlso c.ContextMenuStrip IsNot Nothing Then found = c.ContextMenuStrip.Items.Find(name, True).FirstOrDefault()
            If found Is Nothing Then found = Item(c, name)
            If found IsNot Nothing Then Return found
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Runs the job, answering the dialog of type T it opens once that shows (the user's part
    ''' while the dialog's own loop waits); fails when no such dialog showed.
    ''' </summary>
    Private Shared Sub Answering(Of T As Form)(ByVal answer As Action(Of T), ByVal job As Action)
        Dim answered As Boolean = False
        Dim failure As Exception = Nothing
        Dim idle As EventHandler =
            Sub(s, e)
                Dim dlg As T = Application.OpenForms.OfType(Of T)().LastOrDefault()
                If answered OrElse dlg Is Nothing OrElse Not dlg.Visible Then Return
                answered = True
                Try
                    answer(dlg)
                Catch ex As Exception
                    failure = ex
                    dlg.Close()
                End Try
            End Sub
        AddHandler Application.Idle, idle
        Try
            job()
        Finally
            RemoveHandler Application.Idle, idle
        End Try
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
        Assert.True(answered)
    End Sub

    ''' <summary>
    ''' The text fields of an edit dialog, in their order.
    ''' </summary>
    Private Shared Function Fields(ByVal dlg As Form) As TextBox()
        Return dlg.Controls.OfType(Of TableLayoutPanel)().Single().Controls.OfType(Of TextBox)().ToArray()
    End Function

    Private Shared Sub CheckIn(ByVal app As ManagerApplication, ByVal visitor As String, ByVal host As String, Optional ByVal company As String = "", Optional ByVal staff As Boolean = False)
        Dim request As New BsApplicationCheckin.CheckinRequest With {.NewVisitorName = visitor, .NewHostName = host, .NewVisitorCompany = company,
            .IsStaffLogon = staff, .LocationID = app.SelectedLocationID, .IsSendNotificationToHost = False}
        Call New BsApplicationCheckin(request).Execute()
    End Sub

    ''' <summary>
    ''' Turns on the RCO card system with virtual cards, its web API a stand-in on this machine that
    ''' keeps the name of each card made, in order; the card ids are 1, 2, ...
    ''' </summary>
    Private Shared Function CardServer(ByVal app As ManagerApplication, ByVal cards As List(Of String)) As Net.HttpListener
        Dim probe As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        probe.Start()
        Dim url As String = "http://127.0.0.1:" & DirectCast(probe.LocalEndpoint, Net.IPEndPoint).Port & "/"
        probe.Stop()
        Dim listener As New Net.HttpListener
        listener.Prefixes.Add(url)
        listener.Start()
        Dim serve As New Threading.Thread(
            Sub()
                Try
                    Do
                        Dim context As Net.HttpListenerContext = listener.GetContext()
                        Dim reply As String = "{""accesstoken"": ""token""}"
                        If context.Request.Url.AbsolutePath = "/card" Then
                            cards.Add(Newtonsoft.Json.Linq.JObject.Parse(New StreamReader(context.Request.InputStream).ReadToEnd())("name").ToString())
                            reply = "{""id"": """ & cards.Count & """}"
                        End If
                        Dim body As Byte() = Text.Encoding.UTF8.GetBytes(reply)
                        context.Response.OutputStream.Write(body, 0, body.Length)
                        context.Response.Close()
                    Loop
                Catch ex As Exception
                End Try
            End Sub) With {.IsBackground = True}
        serve.Start()
        app.GlobalSettings.PassageSystemSetting.IsPassageSystemIntegrationOn = True
        app.GlobalSettings.PassageSystemSetting.PassageSystemModelType = PassageSystemSettings.PassageSystemModelTypes.Rco
        With app.GlobalSettings.RcoRCardM5SystemSetting
            .httpRcoEnable = True
            .CreateVirtualCard = True
            .APIUrl = url & "login"
            .httpBodyRowData = "{""username"": ""#USERNAME#""}"
            .HttpMethod = "POST"
            .ContentType = "application/json"
        End With
        Return listener
    End Function

    ''' <summary>
    ''' Selects the one row of the page's list whose visit matches.
    ''' </summary>
    Private Shared Sub SelectOnly(ByVal page As Control, ByVal match As Func(Of VisitOccasion, Boolean))
        For Each row As VisitOccasionListViewControl.OccasionListViewReportItem In Find(Of ListView)(ListOf(page), "lvwOccasions").Items
            row.Selected = match(row.Occasion)
        Next
    End Sub

    ''' <summary>
    ''' Shows the page and selects every row of its list.
    ''' </summary>
    Private Shared Function SelectAll(ByVal app As ManagerApplication, ByVal provider As Alnovik.ApplicationFramework.PageManager.IPageProvider) As Control
        ' RefreshList is a Shared event: the pages of the earlier runs in this process still
        ' listen to it, on their own threads. The test shows the page again itself.
        GetType(VisitOccasionList).GetField("RefreshListEvent", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).SetValue(Nothing, Nothing)
        app.Pages.TryShowPage(provider)
        Dim page As Control = DirectCast(app.Pages.ActivePage, Control)
        For Each row As ListViewItem In Find(Of ListView)(ListOf(page), "lvwOccasions").Items
            row.Selected = True
        Next
        Return page
    End Function

    ''' <summary>
    ''' The pixels of a cell of the visit lists as the lists draw it, from x = left on.
    ''' </summary>
    Private Shared Function Cell(ByVal column As ColumnTypeEnum, ByVal vo As VisitOccasion, Optional ByVal left As Integer = 0) As Integer()
        Dim renderer As New VisitOccasionListViewRenderer
        renderer.SetFont(New Font("Arial", 9))
        Using picture As New Bitmap(200, 48), gfx As Graphics = Graphics.FromImage(picture)
            renderer.DrawPart(New VisitOccasionListColumnManager.VisitOccasionColumnHeader(column, "") With {.Width = 300}, column, vo, New Rectangle(0, 0, 200, 48), gfx, Nothing, False)
            Return (From y In Enumerable.Range(0, 48) From x In Enumerable.Range(left, 184) Select picture.GetPixel(x, y).ToArgb()).ToArray()
        End Using
    End Function

    <Fact>
    Public Sub SignIn_VisitShowsInActiveAndTodaysLists()
        WithMainWindow(
            Sub(app)
                app.Commands.ViewCheckIn.Execute(app.MainForm)
                Dim page As SignInUI = Assert.IsType(Of SignInUI)(app.Pages.ActivePage)
                Find(Of Control)(page, "txtVisitorName").Text = "Anna Visitor"
                Find(Of Control)(page, "txtVisitorCompany").Text = "ACME"
                Find(Of Control)(page, "txtHostName").Text = "Hugo Host"
                Dim vo As VisitOccasion = page.SignIn()
                Assert.NotNull(vo)
                Assert.Equal("", Find(Of Control)(page, "txtVisitorName").Text)
                app.Pages.TryShowPage(ActiveVisitsUI.Provider)
                Assert.Equal("Anna Visitor", ListOf(app.Pages.ActivePage).CurrentList.Single().Visitor.FullName)
                app.Pages.TryShowPage(TodaysVisitsUI.Provider)
                Assert.Single(ListOf(app.Pages.ActivePage).CurrentList)
            End Sub)
    End Sub

    <Fact>
    Public Sub ImportHostList_FromTextFile_AddsAndUpdatesHosts()
        WithMainWindow(
            Sub(app)
                Dim file As String = Path.Combine(Environment.CurrentDirectory, "hosts.txt")
                IO.File.WriteAllLines(file, {"name,email,department", "Hugo Host,hugo@example.org,Sales", "Ina Host,ina@example.org,IT"})
                Using dlg As New ImportHostListUI
                    Assert.Equal(2, dlg.Import(file))
                End Using
                IO.File.WriteAllLines(file, {"name,email,department", "Hugo Host,hugo@example.org,Support"})
                Using dlg As New ImportHostListUI
                    dlg.Import(file)
                End Using
                Dim hosts As Host.List = app.Lists.GetHostList(True, Nothing)
                Assert.Equal(2, hosts.Count)
                Assert.Equal("Support", hosts.Single(Function(h) h.FullName = "Hugo Host").Department)
            End Sub)
    End Sub

    <Fact>
    Public Sub ExportedVisitorList_IsReadBackByTheImport()
        WithMainWindow(
            Sub(app)
                Dim table As New DataTable
                table.Columns.Add("name")
                table.Columns.Add("company")
                table.Rows.Add("Anna Visitor", "ACME")
                table.Rows.Add("Bo Visitor", "Globex")
                Dim file As String = Path.Combine(Environment.CurrentDirectory, "visitors.xlsx")
                Dim book As New SmartXLS.WorkBook
                book.ImportDataTable(table, True, 0, 0, table.Rows.Count, table.Columns.Count)
                Dim style As SmartXLS.RangeStyle = book.getRangeStyle(0, 0, 0, table.Columns.Count)
                style.FontBold = True
                book.setRangeStyle(style, 0, 0, 0, table.Columns.Count)
                book.writeXLSX(file)
                Dim visitors As Visitor.List = New ImportVisitorListManager().ReadVisitorsFromFile(file)
                Assert.Equal({"Anna Visitor", "Bo Visitor"}, visitors.Select(Function(v) v.FullName))
                Assert.Equal("Globex", visitors(1).Company)
            End Sub)
    End Sub

    <Fact>
    Public Sub Statistics_CountsTheVisitsOfTheDay()
        WithMainWindow(
            Sub(app)
                For Each name As String In {"Anna Visitor", "Bo Visitor"}
                    Dim request As New BsApplicationCheckin.CheckinRequest With {.NewVisitorName = name, .NewHostName = "Hugo Host",
                        .LocationID = app.SelectedLocationID, .IsSendNotificationToHost = False}
                    Dim checkin As New BsApplicationCheckin(request)
                    checkin.Execute()
                Next
                app.Commands.ViewReportPage.Enabled = True
                app.Pages.TryShowPage(ReportsUI.Provider)
                Dim page As ReportsUI = Assert.IsType(Of ReportsUI)(app.Pages.ActivePage)
                Assert.True(page.ShowReport(ReportsUI.ReportType.VisitsTotalPerDate, "", VisitStatistics.ReportCalenderUnit.PerDay, Date.Today.AddDays(-1), Date.Today))
                Dim total As Double = Find(Of ZedGraph.ZedGraphControl)(page, "zdgStats").GraphPane.CurveList.Sum(Function(c) Enumerable.Range(0, c.Points.Count).Sum(Function(i) c.Points(i).Y))
                Assert.Equal(2.0, total)
            End Sub)
    End Sub

    <Fact>
    Public Sub Statistics_WeeksAcrossTheNewYearAndTheEndOfTheMonth()
        WithMainWindow(
            Sub(app)
                For Each day As Date In {#12/29/2025 10:00:00 AM#, #1/2/2026 10:00:00 AM#, #3/31/2026 10:00:00 AM#}
                    Dim vo As New VisitOccasion
                    vo.Visitor = New Visitor("Anna Visitor", "ACME")
                    vo.Location.ID.Number = app.SelectedLocationID
                    vo.LoginTime.Value = day
                    vo.LogoutTime.Value = day.AddHours(1)
                    vo.ValidToTime.Value = day.AddHours(4)
                    Call New BsOccasionSave(vo, False).Execute()
                    Call New BsOccsasionStampHistory(vo).Execute()
                Next
                app.Commands.ViewReportPage.Enabled = True
                app.Pages.TryShowPage(ReportsUI.Provider)
                Dim page As ReportsUI = Assert.IsType(Of ReportsUI)(app.Pages.ActivePage)
                Dim pane As Func(Of ZedGraph.GraphPane) = Function() Find(Of ZedGraph.ZedGraphControl)(page, "zdgStats").GraphPane
                Dim bars As Func(Of Double()) = Function() Enumerable.Range(0, pane().CurveList(0).Points.Count).Select(Function(i) pane().CurveList(0).Points(i).Y).ToArray()
                ' Monday 29 December 2025 and Friday 2 January 2026 both lie in week 1 of 2026.
                Assert.True(page.ShowReport(ReportsUI.ReportType.VisitsTotalPerDate, "", VisitStatistics.ReportCalenderUnit.PerWeek, #12/22/2025#, #1/4/2026#))
                Assert.Equal(2.0, bars().Max())
                Assert.True(page.ShowReport(ReportsUI.ReportType.VisitsAveragelPerDate, "", VisitStatistics.ReportCalenderUnit.PerMonth, #3/1/2026#, #3/15/2026#))
                Assert.Equal(1.0, bars().Sum())
                Assert.False(page.ShowReport(ReportsUI.ReportType.VisitsTotalPerDate, "", VisitStatistics.ReportCalenderUnit.PerDay, #1/1/2024#, #1/2/2024#))
                Assert.Empty(pane().GraphObjList)
            End Sub)
    End Sub

    <Fact>
    Public Sub SignOut_TakesTheVisitOffTheActiveList()
        WithMainWindow(
            Sub(app)
                app.Commands.ViewCheckIn.Execute(app.MainForm)
                Dim page As SignInUI = DirectCast(app.Pages.ActivePage, SignInUI)
                Find(Of Control)(page, "txtVisitorName").Text = "Anna Visitor"
                Dim vo As VisitOccasion = page.SignIn()
                app.Commands.CheckOut.Execute(app.MainForm, New List(Of VisitOccasion) From {vo}, VisitOccasion.SourceType.Panel, False, "SolveZo")
                app.Pages.TryShowPage(ActiveVisitsUI.Provider)
                Assert.Empty(ListOf(app.Pages.ActivePage).CurrentList)
                app.Pages.TryShowPage(TodaysVisitsUI.Provider)
                Assert.True(ListOf(app.Pages.ActivePage).CurrentList.Single().LogoutTime.HasValue)
            End Sub)
    End Sub

    <Fact>
    Public Sub Prebook_ShowsInThePrebookedList()
        WithMainWindow(
            Sub(app)
                app.Pages.TryShowPage(SignInOnHoldUI.ConcreteProvider)
                Dim page As SignInOnHoldUI = Assert.IsType(Of SignInOnHoldUI)(app.Pages.ActivePage)
                Find(Of Control)(page, "txtVisitorName").Text = "Bo Visitor"
                Find(Of Control)(page, "txtHostName").Text = "Hugo Host"
                page.SignIn()
                app.Pages.TryShowPage(ActiveVisitsUI.Provider)
                Assert.Empty(ListOf(app.Pages.ActivePage).CurrentList)
                app.Pages.TryShowPage(OnHoldVisitsUI.Provider)
                Assert.Equal("Bo Visitor", ListOf(app.Pages.ActivePage).CurrentList.Single().Visitor.FullName)
            End Sub)
    End Sub

    <Fact>
    Public Sub TemporarilyOut_ThenBackIn()
        WithMainWindow(
            Sub(app)
                CheckIn(app, "Anna Visitor", "Hugo Host")
                app.Pages.TryShowPage(ActiveVisitsUI.Provider)
                Dim vo As VisitOccasion = ListOf(app.Pages.ActivePage).CurrentList.Single()
                app.Commands.OnLunch.Execute(app.MainForm, New List(Of VisitOccasion) From {vo}, VisitOccasion.SourceType.Panel, False, "SolveZo")
                app.Pages.TryShowPage(TemperoryOutVisitsUI.Provider)
                vo = ListOf(app.Pages.ActivePage).CurrentList.Single()
                Assert.True(vo.OnLunch)
                app.Commands.OffLunch.Execute(app.MainForm, New List(Of VisitOccasion) From {vo}, VisitOccasion.SourceType.Panel, False, "SolveZo")
                app.Pages.TryShowPage(TemperoryOutVisitsUI.Provider)
                Assert.Empty(ListOf(app.Pages.ActivePage).CurrentList)
                app.Pages.TryShowPage(ActiveVisitsUI.Provider)
                Assert.False(ListOf(app.Pages.ActivePage).CurrentList.Single().OnLunch)
            End Sub)
    End Sub

    <Fact>
    Public Sub Prebook_ThenActivate_SignsTheVisitorIn()
        WithMainWindow(
            Sub(app)
                app.Pages.TryShowPage(SignInOnHoldUI.ConcreteProvider)
                Dim page As SignInOnHoldUI = DirectCast(app.Pages.ActivePage, SignInOnHoldUI)
                Find(Of Control)(page, "txtVisitorName").Text = "Bo Visitor"
                page.SignIn()
                app.Pages.TryShowPage(OnHoldVisitsUI.Provider)
                Answering(Of ActivatePrebookedVisitUI)(Sub(dlg) Find(Of Button)(dlg, "btnYes").PerformClick(),
                    Sub() app.Commands.ActivateOnHoldOccasion.Execute(app.MainForm, ListOf(app.Pages.ActivePage).CurrentList))
                app.Pages.TryShowPage(OnHoldVisitsUI.Provider)
                Assert.Empty(ListOf(app.Pages.ActivePage).CurrentList)
                app.Pages.TryShowPage(ActiveVisitsUI.Provider)
                Assert.Equal("Bo Visitor", ListOf(app.Pages.ActivePage).CurrentList.Single().Visitor.FullName)
            End Sub)
    End Sub

    <Fact>
    Public Sub ActivatePrebooked_WithVirtualCards_GivesEachVisitorItsOwnCard()
        WithMainWindow(
            Sub(app)
                Dim cards As New List(Of String)
                Using server As Net.HttpListener = CardServer(app, cards)
                    Dim visits As New VisitOccasion.List
                    For Each name As String In {"Anna Visitor", "Bo Visitor"}
                        Dim vo As New VisitOccasion With {.Visitor = New Visitor(name, "ACME"), .AccessGroupVisitorId = 7}
                        vo.Location.ID.Number = app.SelectedLocationID
                        vo.PrebookedTime.Value = Date.Today.AddHours(9)
                        vo.ValidToTime.Value = Date.Today.AddHours(17)
                        Call New BsOccasionSave(vo, False).Execute()
                        visits.Add(vo)
                    Next
                    Answering(Of ActivatePrebookedVisitUI)(Sub(dlg) Find(Of Button)(dlg, "btnYes").PerformClick(),
                        Sub() app.Commands.ActivateOnHoldOccasion.Execute(app.MainForm, visits))
                    Assert.Equal({"Anna Visitor", "Bo Visitor"}, cards)
                    Assert.Equal({1L, 2L}, visits.Select(Function(v) v.VisitorRcoCardIdentity))
                End Using
            End Sub)
    End Sub

    <Fact>
    Public Sub EditVisitor_FromTheVisitorList_SavesTheDetails()
        WithMainWindow(
            Sub(app)
                CheckIn(app, "Anna Visitor", "Hugo Host")
                app.Commands.ViewVisitorList.Execute(app.MainForm)
                Dim page As VisitorListUI = Assert.IsType(Of VisitorListUI)(app.Pages.ActivePage)
                Answering(Of EditVisitorUI)(
                    Sub(dlg)
                        Dim boxes As TextBox() = Fields(dlg)
                        Assert.Equal("Anna Visitor", boxes(0).Text)
                        boxes(1).Text = "Globex"
                        dlg.AcceptButton.PerformClick()
                    End Sub,
                    Sub() Item(page, "tsbEdit").PerformClick())
                Dim search As New BsVisitorGetSearchList(New IVisitorServices.GetListOptions With {.LocationID = "0"})
                search.Execute()
                Assert.Equal("Globex", search.Result.Single().Company)
            End Sub)
    End Sub

    <Fact>
    Public Sub EditHost_FromTheHostList_SavesTheDetails()
        WithMainWindow(
            Sub(app)
                CheckIn(app, "Anna Visitor", "Hugo Host")
                app.Commands.ViewHostList.Execute(app.MainForm)
                Dim page As HostListUI = Assert.IsType(Of HostListUI)(app.Pages.ActivePage)
                Find(Of ListView)(page, "lvwHosts").Items(0).Selected = True
                Answering(Of EditHostUI)(
                    Sub(dlg)
                        Dim boxes As TextBox() = Fields(dlg)
                        Assert.Equal("Hugo Host", boxes(0).Text)
                        boxes(4).Text = "Sales"
                        dlg.AcceptButton.PerformClick()
                    End Sub,
                    Sub() Item(page, "tsbEdit").PerformClick())
                Assert.Equal("Sales", app.Lists.GetHostList(True, Nothing).Single().Department)
            End Sub)
    End Sub

    <Fact>
    Public Sub MergeVisitors_KeepsOneVisitorWithAllVisits()
        WithMainWindow(
            Sub(app)
                CheckIn(app, "Anna Visitor", "Hugo Host")
                CheckIn(app, "Anna Visitor.", "Hugo Host")
                app.Commands.ViewVisitorList.Execute(app.MainForm)
                Dim page As VisitorListUI = Assert.IsType(Of VisitorListUI)(app.Pages.ActivePage)
                For Each row As ListViewItem In Find(Of ListView)(page, "lvwVisitors").Items
                    row.Selected = True
                Next
                Answering(Of MergeVisitorUI)(
                    Sub(dlg)
                        Find(Of ListView)(dlg, "lvwVisitors").Items(0).Selected = True
                        Find(Of Button)(dlg, "btnOk").PerformClick()
                    End Sub,
                    Sub() Item(page, "mnuMergeVisitors").PerformClick())
                Dim search As New BsVisitorGetSearchList(New IVisitorServices.GetListOptions With {.LocationID = "0"})
                search.Execute()
                Dim kept As Visitor = search.Result.Single()
                app.Pages.TryShowPage(ActiveVisitsUI.Provider)
                Dim visits As List(Of VisitOccasion) = ListOf(app.Pages.ActivePage).CurrentList.ToList()
                Assert.Equal(2, visits.Count)
                Assert.All(visits, Sub(vo) Assert.Equal(kept.ID.Number, vo.Visitor.ID.Number))
            End Sub)
    End Sub

    <Fact>
    Public Sub Locations_TheSuperuserGetsEveryLocation_ListTabsAndQuickAddGroup()
        WithMainWindow(
            Sub(app)
                CheckIn(app, "Anna Visitor", "Hugo Host")
                Call New BsLocationSave(New Location With {.LocationName = "Annex"}).Execute()
                app.SetSelectedUser(app.SelectedUser)
                app.Pages.TryShowPage(ActiveVisitsUI.Provider)
                Assert.Equal(2, DirectCast(app.Pages.ActivePage, Control).Controls.Find("pnlControl", True).First().Controls.OfType(Of TabControl)().Single().TabCount)
                Answering(Of QuickAddGroupUI)(
                    Sub(dlg)
                        Find(Of TextBox)(dlg, "txtGroupname").Text = "Board meeting"
                        Find(Of TextBox)(dlg, "txtGroupVisitor").Text = "Bo Visitor" & vbCrLf & "Cy Visitor"
                        Dim host As SolveZo.Common.HostNameTextboxDT = Find(Of SolveZo.Common.HostNameTextboxDT)(dlg, "txtHostName")
                        host.Focus()
                        Dim until As Date = Now.AddSeconds(10)
                        Do While host.GetDataTable() Is Nothing AndAlso Now < until
                            Application.DoEvents()
                        Loop
                        host.Text = "Hugo Host"
                        Find(Of Button)(dlg, "btnPrebook").PerformClick()
                        Assert.Equal(DialogResult.OK, dlg.DialogResult)
                    End Sub,
                    Sub() app.Commands.QuickAddGroup.Execute(app.MainForm))
                app.Pages.TryShowPage(OnHoldVisitsUI.Provider)
                Assert.Equal({"Bo Visitor", "Cy Visitor"}, ListOf(app.Pages.ActivePage).CurrentList.Select(Function(v) v.Visitor.FullName).OrderBy(Function(n) n))
                Assert.Equal({"Board meeting", "Board meeting"}, ListOf(app.Pages.ActivePage).CurrentList.Select(Function(v) v.GroupName))
            End Sub)
    End Sub

    <Fact>
    Public Sub QuickAddGroup_ATypedNewHost_BooksTheGroupWithOneHostAndTheLocation()
        WithMainWindow(
            Sub(app)
                Answering(Of QuickAddGroupUI)(
                    Sub(dlg)
                        Find(Of TextBox)(dlg, "txtGroupVisitor").Text = "Bo Visitor" & vbCrLf & "Cy Visitor"
                        Find(Of Control)(dlg, "txtHostName").Text = "Nina Host"
                        Find(Of Button)(dlg, "btnPrebook").PerformClick()
                        Assert.Equal(DialogResult.OK, dlg.DialogResult)
                    End Sub,
                    Sub() app.Commands.QuickAddGroup.Execute(app.MainForm))
                app.Pages.TryShowPage(OnHoldVisitsUI.Provider)
                Assert.Equal({"Bo Visitor", "Cy Visitor"}, ListOf(app.Pages.ActivePage).CurrentList.Select(Function(v) v.Visitor.FullName).OrderBy(Function(n) n))
                Assert.Equal("Nina Host", app.Lists.GetHostList(True, Nothing).Single().FullName)
                Dim search As New BsVisitorGetSearchList(New IVisitorServices.GetListOptions With {.LocationID = "0"})
                search.Execute()
                Dim location As String = app.AllowedLocationList.Single(Function(l) l.ID.Number = app.SelectedLocationID).LocationName
                Assert.All(search.Result, Sub(v) Assert.Equal(location, v.Location))
            End Sub)
    End Sub

    <Fact>
    Public Sub PrintPrebooked_AnEarlierVisitDate_MovesTheValidityBack()
        WithMainWindow(
            Sub(app)
                app.GlobalSettings.ForceManualLogOut = True
                Dim vo As New VisitOccasion With {.Visitor = New Visitor("Bo Visitor", "ACME")}
                vo.Location.ID.Number = app.SelectedLocationID
                vo.PrebookedTime.Value = Date.Today.AddDays(7).AddHours(9)
                Call New BsOccasionSave(vo, False).Execute()
                Answering(Of PrintPrebookedUI)(
                    Sub(dlg)
                        Find(Of RadioButton)(dlg, "radUseNewTime").Checked = True
                        Dim visitDate As DateTimePicker = Find(Of DateTimePicker)(dlg, "dpVisitDate")
                        visitDate.Value = Date.Today.AddDays(5)
                        visitDate.Value = Date.Today.AddDays(2)
                        Find(Of Button)(dlg, "btnOk").PerformClick()
                    End Sub,
                    Sub() Assert.True(New PrintPrebookedUI().ShowDialog(app.MainForm, New VisitOccasion.List From {vo}, app.MainForm)))
                Assert.Equal(Date.Today.AddDays(2), vo.ValidToTime.Value.Date)
            End Sub)
    End Sub

    <Fact>
    Public Sub VisitInfoAndHistory_ShowTheSelectedVisit()
        WithMainWindow(
            Sub(app)
                CheckIn(app, "Anna Visitor", "Hugo Host")
                CheckIn(app, "Bo Visitor", "Ina Host")
                For Each name As String In {"Anna Visitor", "Bo Visitor"}
                    app.Pages.TryShowPage(ActiveVisitsUI.Provider)
                    Dim page As Control = DirectCast(app.Pages.ActivePage, Control)
                    SelectOnly(page, Function(vo) vo.Visitor.FullName = name)
                    Item(page, "tsbViewDetails").PerformClick()
                    Dim info As VisitInfoUI = OpenForm(Of VisitInfoUI)()
                    Assert.Equal(name, Find(Of Control)(info, "txtVisitorName").Text)
                    Assert.Equal(Environment.MachineName, Find(Of Control)(info, "lblSourceInComputer").Text)
                    Assert.Equal("", Find(Of Control)(info, "lblSourceOutTime").Text)
                    info.Close()
                    Answering(Of VisitHistoryUI)(
                        Sub(dlg)
                            Dim row As ListViewItem = Find(Of ListView)(dlg, "lvwHosts").Items.Cast(Of ListViewItem)().Single()
                            Assert.Equal(If(name = "Anna Visitor", "Hugo Host", "Ina Host"), row.SubItems(5).Text)
                            dlg.Close()
                        End Sub,
                        Sub() Item(page, "tsbVisitHistory").PerformClick())
                Next
            End Sub)
    End Sub

    <Fact>
    Public Sub TemporarilyOut_DeleteRemovesTheEntries()
        WithMainWindow(
            Sub(app)
                CheckIn(app, "Anna Visitor", "Hugo Host")
                CheckIn(app, "Bo Visitor", "Hugo Host")
                app.Pages.TryShowPage(ActiveVisitsUI.Provider)
                app.Commands.OnLunch.Execute(app.MainForm, ListOf(app.Pages.ActivePage).CurrentList, VisitOccasion.SourceType.Panel, False, "SolveZo")
                Dim page As Control = SelectAll(app, TemperoryOutVisitsUI.Provider)
                Assert.True(Item(page, "tsbDelete").Available)
                Answering(Of Form)(Sub(question) question.DialogResult = DialogResult.Yes, Sub() Item(page, "tsbDelete").PerformClick())
                app.Pages.TryShowPage(TemperoryOutVisitsUI.Provider)
                Assert.Empty(ListOf(app.Pages.ActivePage).CurrentList)
            End Sub)
    End Sub

    <Fact>
    Public Sub StaffList_ShowsTheStaffTheStatusCounts()
        WithMainWindow(
            Sub(app)
                CheckIn(app, "", "Hugo Host", staff:=True)
                CheckIn(app, "", "Ina Host", staff:=True)
                Dim count As New BsOccasionGetVisitStatusCount(New IVisitOccasionServices.GetVisitStatusCountOptions)
                count.Execute()
                Assert.Equal(2, count.Result.StaffLoggedInCount)
                app.Commands.ViewStaffLoggedIn.Execute(app.MainForm)
                Assert.Equal({"Hugo Host", "Ina Host"}, ListOf(app.Pages.ActivePage).CurrentList.Select(Function(v) v.Host.FullName).OrderBy(Function(n) n))
            End Sub)
    End Sub

    <Fact>
    Public Sub SearchHost_FromTheList_FindsTheHostsVisits()
        WithMainWindow(
            Sub(app)
                CheckIn(app, "Anna Visitor", "Hugo Host")
                CheckIn(app, "Bo Visitor", "Hugo Host")
                CheckIn(app, "Cy Visitor", "Ina Host")
                app.Pages.TryShowPage(ActiveVisitsUI.Provider)
                Dim page As Control = DirectCast(app.Pages.ActivePage, Control)
                SelectOnly(page, Function(vo) vo.Visitor.FullName = "Anna Visitor")
                Item(page, "mnuVisitSearchHost").PerformClick()
                Assert.IsType(Of SearchOccasionUI)(app.Pages.ActivePage)
                Assert.Equal({"Anna Visitor", "Bo Visitor"}, ListOf(app.Pages.ActivePage).CurrentList.Select(Function(v) v.Visitor.FullName).OrderBy(Function(n) n))
            End Sub)
    End Sub

    <Fact>
    Public Sub PrebookedList_LoginSignsTheSelectedIn()
        WithMainWindow(
            Sub(app)
                For Each name As String In {"Anna Visitor", "Bo Visitor"}
                    app.Pages.TryShowPage(SignInOnHoldUI.ConcreteProvider)
                    Find(Of Control)(DirectCast(app.Pages.ActivePage, Control), "txtVisitorName").Text = name
                    DirectCast(app.Pages.ActivePage, SignInOnHoldUI).SignIn()
                Next
                Dim page As Control = SelectAll(app, OnHoldVisitsUI.Provider)
                Dim login As ToolStripItem = Item(page, "mnuLogIn")
                Assert.True(login.Available OrElse login.Visible)
                login.PerformClick()
                app.Pages.TryShowPage(OnHoldVisitsUI.Provider)
                Assert.Empty(ListOf(app.Pages.ActivePage).CurrentList)
                app.Pages.TryShowPage(ActiveVisitsUI.Provider)
                Assert.Equal(2, ListOf(app.Pages.ActivePage).CurrentList.Count)
            End Sub)
    End Sub

    <Fact>
    Public Sub PrebookedList_SelectColumns_APickJoinsTheShownColumns()
        Dim settings As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "SolveZo", "SolveZoLocalUserSettings.dat")
        If File.Exists(settings) Then File.Delete(settings)
        WithMainWindow(
            Sub(app)
                app.Pages.TryShowPage(OnHoldVisitsUI.Provider)
                Dim page As Control = DirectCast(app.Pages.ActivePage, Control)
                Dim pick As ToolStripDropDownItem = DirectCast(Item(page, "mnuVisitSelectFields1"), ToolStripDropDownItem)
                Dim shown As Func(Of ColumnTypeEnum()) = Function() Find(Of ListView)(ListOf(page), "lvwOccasions").Columns.Cast(Of VisitOccasionListColumnManager.VisitOccasionColumnHeader)().Select(Function(c) c.ColumnType).ToArray()
                pick.DropDownItems.Cast(Of ToolStripItem)().Single(Function(i) i.Text = VisitOccasionListColumnManager.GetColumnText(ColumnTypeEnum.GroupName, Nothing)).PerformClick()
                Assert.Equal({ColumnTypeEnum.Visitor, ColumnTypeEnum.VisitorsCompany, ColumnTypeEnum.Host, ColumnTypeEnum.VisitorPrebooked, ColumnTypeEnum.GroupName}, shown())
                pick.DropDownItems.Cast(Of ToolStripItem)().Single(Function(i) i.Text = VisitOccasionListColumnManager.GetColumnText(ColumnTypeEnum.Host, Nothing)).PerformClick()
                Assert.Equal({ColumnTypeEnum.Visitor, ColumnTypeEnum.VisitorsCompany, ColumnTypeEnum.VisitorPrebooked, ColumnTypeEnum.GroupName}, shown())
            End Sub)
    End Sub

    <Fact>
    Public Sub ActiveList_AColumnKeepsTheWidthItWasGiven()
        Dim settings As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "SolveZo", "SolveZoLocalUserSettings.dat")
        If File.Exists(settings) Then File.Delete(settings)
        WithMainWindow(
            Sub(app)
                app.Pages.TryShowPage(ActiveVisitsUI.Provider)
                Dim column As VisitOccasionListColumnManager.VisitOccasionColumnHeader = Find(Of ListView)(ListOf(app.Pages.ActivePage), "lvwOccasions").Columns.Cast(Of VisitOccasionListColumnManager.VisitOccasionColumnHeader)().First()
                column.Width = 211
                Dim saved As SolveZo.Manager.App.SolveZoLocalUserSettings = SolveZo.Manager.App.SolveZoLocalUserSettings.Load()
                Assert.Equal(211, VisitOccasionListColumnManager.GetColumnWidth(column.ColumnType, saved.GetOccasionColumnsDictionary(OccasionListViewType.ActiveOccasion)))
            End Sub)
    End Sub

    <Fact>
    Public Sub ActiveList_ExportWithTheWifiPasswordColumn_WritesThePassword()
        Dim settings As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "SolveZo", "SolveZoLocalUserSettings.dat")
        If File.Exists(settings) Then File.Delete(settings)
        WithMainWindow(
            Sub(app)
                app.Pages.TryShowPage(ActiveVisitsUI.Provider)
                Dim page As Control = DirectCast(app.Pages.ActivePage, Control)
                Dim column As String = VisitOccasionListColumnManager.GetColumnText(ColumnTypeEnum.WIFIPassword, Nothing)
                DirectCast(Item(page, "mnuVisitSelectFields1"), ToolStripDropDownItem).DropDownItems.Cast(Of ToolStripItem)().Single(Function(i) i.Text = column).PerformClick()
                Dim vo As New VisitOccasion With {.Visitor = New Visitor("Anna Visitor", "ACME"), .WifiUserName = "guest", .WifiPassword = "s3cret"}
                Dim export As Reflection.MethodInfo = GetType(VisitOccasionList).GetMethod("GetDatatable", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                Dim table As DataTable = DirectCast(export.Invoke(ListOf(page), {New List(Of VisitOccasion) From {vo}}), DataTable)
                Assert.Equal("s3cret", table.Rows(0)(column))
            End Sub)
    End Sub

    <Fact>
    Public Sub PrebookFromTheVisitorRegister_KeepsEachVisitorsRecord()
        WithMainWindow(
            Sub(app)
                CheckIn(app, "Anna Visitor", "Hugo Host", "ACME")
                CheckIn(app, "Bo Visitor", "Hugo Host", "Globex")
                app.Commands.ViewVisitorList.Execute(app.MainForm)
                Dim page As VisitorListUI = Assert.IsType(Of VisitorListUI)(app.Pages.ActivePage)
                For Each row As ListViewItem In Find(Of ListView)(page, "lvwVisitors").Items
                    row.Selected = True
                Next
                Answering(Of SignInPreebookFromList)(
                    Sub(dlg)
                        Find(Of Control)(dlg, "txtHostName").Text = "Hugo Host"
                        Find(Of Button)(dlg, "btnOk").PerformClick()
                    End Sub,
                    Sub() Item(page, "tsbPrebook").PerformClick())
                Dim search As New BsVisitorGetSearchList(New IVisitorServices.GetListOptions With {.LocationID = "0"})
                search.Execute()
                Assert.Equal(2, search.Result.Count)
                app.Pages.TryShowPage(OnHoldVisitsUI.Provider)
                Dim visits As List(Of VisitOccasion) = ListOf(app.Pages.ActivePage).CurrentList.OrderBy(Function(v) v.Visitor.FullName).ToList()
                Assert.Equal({"ACME", "Globex"}, visits.Select(Function(v) v.Visitor.Company))
                Assert.Equal(search.Result.Select(Function(v) v.ID.Number).OrderBy(Function(n) n), visits.Select(Function(v) v.Visitor.ID.Number).OrderBy(Function(n) n))
            End Sub)
    End Sub

    <Fact>
    Public Sub PrebookFromTheVisitorRegister_WithRcoVirtualCards_GivesEachVisitorACard()
        WithMainWindow(
            Sub(app)
                CheckIn(app, "Anna Visitor", "Hugo Host")
                CheckIn(app, "Bo Visitor", "Hugo Host")
                Dim cards As New List(Of String)
                Using server As Net.HttpListener = CardServer(app, cards)
                    Dim group As New AccessGroupRightsList With {.Id = 7, .Name = "Visitors"}
                    app.GlobalSettings.RcoRCardM5SystemSetting.AccessGroupRightsList.Add(group)
                    app.GlobalSettings.RcoRCardM5SystemSetting.AccessGroupOfVisitor = group
                    app.Commands.ViewVisitorList.Execute(app.MainForm)
                    Dim page As VisitorListUI = Assert.IsType(Of VisitorListUI)(app.Pages.ActivePage)
                    For Each row As ListViewItem In Find(Of ListView)(page, "lvwVisitors").Items
                        row.Selected = True
                    Next
                    Answering(Of SignInPreebookFromList)(
                        Sub(dlg)
                            Find(Of Control)(dlg, "txtHostName").Text = "Hugo Host"
                            Find(Of Button)(dlg, "btnOk").PerformClick()
                        End Sub,
                        Sub() Item(page, "tsbPrebook").PerformClick())
                End Using
                Assert.Equal({"Anna Visitor", "Bo Visitor"}, cards.OrderBy(Function(n) n))
                app.Pages.TryShowPage(OnHoldVisitsUI.Provider)
                Assert.Equal(cards, ListOf(app.Pages.ActivePage).CurrentList.OrderBy(Function(v) v.VisitorRcoCardIdentity).Select(Function(v) v.Visitor.FullName))
            End Sub)
    End Sub

    <Fact>
    Public Sub ImportPrebooked_TheSampleFile_TakesTheDefaultValidTime()
        WithMainWindow(
            Sub(app)
                CheckIn(app, "Anna Visitor", "Hugo Host")
                Using dlg As New ImportPrebookedListUI
                    Assert.Equal(2, dlg.Import(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "TestData", "prebooked.csv")))
                End Using
                app.Pages.TryShowPage(OnHoldVisitsUI.Provider)
                Find(Of CheckBox)(DirectCast(app.Pages.ActivePage, Control), "chkViewToDaysPrebooked").Checked = False
                Dim visits As List(Of VisitOccasion) = ListOf(app.Pages.ActivePage).CurrentList.OrderBy(Function(v) v.Visitor.FullName).ToList()
                Assert.Equal({"Anna Visitor", "Bo Visitor"}, visits.Select(Function(v) v.Visitor.FullName))
                Assert.Equal("Hugo Host", visits(0).Host.FullName)
                Assert.All(visits, Sub(v) Assert.Equal(v.PrebookedTime.Value.Date.AddMinutes(23 * 60 + 59), v.ValidToTime.Value))
                Dim blankDate As String = Path.Combine(Environment.CurrentDirectory, "prebooked.txt")
                IO.File.WriteAllLines(blankDate, {"name,company,host,prebookeddate,prebookedtime", "Cid Visitor,ACME,Hugo Host,,", "Dag Visitor,ACME,Hugo Host,2030-01-17,10:00"})
                Using dlg As New ImportPrebookedListUI
                    Assert.Equal(1, dlg.Import(blankDate))
                End Using
            End Sub)
    End Sub

    <Fact>
    Public Sub ActiveStaffAndSearchPages_ShowTheirHeaderTexts()
        WithMainWindow(
            Sub(app)
                For Each provider As Alnovik.ApplicationFramework.PageManager.IPageProvider In {ActiveVisitsUI.Provider, StaffOccasionUI.Provider, New SearchOccasionUI.ProviderClass(Nothing)}
                    app.Pages.TryShowPage(provider)
                    Dim header As PageHeader = Find(Of PageHeader)(DirectCast(app.Pages.ActivePage, Control), "hdrInfo")
                    Assert.DoesNotContain(header.InfoHeaderText, {"_header", ""})
                    Assert.DoesNotContain(header.InfoText, {"_text", ""})
                Next
            End Sub)
    End Sub

    <Fact>
    Public Sub DurationColumn_ShowsTheHoursOfAVisitOverADayAndTwoDigitMinutes()
        Dim vo As New VisitOccasion With {.GroupName = "26:05"}
        vo.LoginTime.Value = #1/5/2026 9:00:00 AM#
        vo.LogoutTime.Value = #1/6/2026 11:05:00 AM#
        ' The duration's text follows its 12 px marker; the group name's has none.
        Assert.Equal(Cell(ColumnTypeEnum.GroupName, vo, 4), Cell(ColumnTypeEnum.Duration, vo, 16))
    End Sub

    <Fact>
    Public Sub ParkingColumn_DrawsAVisitOfALocationWithoutKioskScreenSettings()
        WithMainWindow(
            Sub(app)
                Dim vo As New VisitOccasion With {.Visitor = New Visitor("Anna Visitor", "ACME")}
                vo.Location.ID.Number = 99
                Assert.DoesNotContain(app.GlobalSettings.LocationVisitorScreen, Function(l) l.LocationID = 99)
                Assert.Equal(Cell(ColumnTypeEnum.GroupName, New VisitOccasion), Cell(ColumnTypeEnum.ParkingTicketResponse, vo))
            End Sub)
    End Sub

End Class
