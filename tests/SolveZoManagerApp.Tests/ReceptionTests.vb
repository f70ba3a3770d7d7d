Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices

''' <summary>
''' The daily jobs of the reception in the started Manager, on a new database.
''' </summary>
Public Class ReceptionTests

    Private Shared Function ListOf(ByVal page As Object) As VisitOccasionList
        Return Find(Of VisitOccasionList)(DirectCast(page, Control), "lvwOccasions")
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

End Class
