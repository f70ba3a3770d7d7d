Imports System.Reflection
Imports Alnovik.BusinessServices
Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices

''' <summary>
''' The reports run from the TimeReport window behind its licence check, on visits stored in a new
''' stand-in database and read back through the provider. The workbooks are written under the
''' local application data folder, then opened with the shell, which this machine lacks; the
''' message box telling so is closed by a timer.
''' </summary>
Public Class TimeReportTests

    Private Shared ReadOnly _app As New VisitorTimeReportApplication()
    Private ReadOnly _dataDir As String = Path.Combine(Path.GetTempPath(), "timereport" & Guid.NewGuid().ToString("N"))
    Private ReadOnly _form As VisitorTimeReport

    ''' <summary>
    ''' Visits that interleave: Carl 45 + 45 minutes, Dora 60 + 75 minutes, staff Anna 8 + 4
    ''' hours on two days, Bert 7.5 hours between Anna's two.
    ''' </summary>
    Public Sub New()
        IO.Directory.CreateDirectory(_dataDir)
        Dim provider As New SolveZo.Provider.Sqlite.SqliteSolveZoProvider()
        provider.Setup("Data Source=" & Path.Combine(_dataDir, "solvezo.db"))
        Alnovik.BusinessServices.ServiceManager.Singleton.CurrentProvider = provider
        _app.SetNewGlobalSettings(New SolveZoGlobalSettings)
        Dim anna As New Host With {.FullName = "Anna Staff"}
        Dim bert As New Host With {.FullName = "Bert Staff"}
        Call New BsHostSave(anna).Execute()
        Call New BsHostSave(bert).Execute()
        Dim carl As New Visitor("Carl Guest", "ACME")
        Dim dora As New Visitor("Dora Guest", "ACME")
        Dim day = Date.Today.AddDays(-2)
        Save(carl, anna, day.AddHours(8), 45)
        Save(dora, anna, day.AddHours(9), 60)
        Save(carl, anna, day.AddHours(10.5), 45)
        Save(dora, anna, day.AddHours(13), 75)
        Save(Nothing, anna, day.AddHours(8), 480)
        Save(Nothing, bert, day.AddHours(9), 450)
        Save(Nothing, anna, day.AddDays(1).AddHours(8), 240)
        _form = New VisitorTimeReport()
        For Each picker In {"dnpFromDate", "dnpFromDateStaff"}
            CType(_form.Controls.Find(picker, True)(0), DateTimePicker).Value = Date.Today.AddDays(-5)
        Next
        ' The window lists its hosts behind the "all staff" entry as it loads.
        Dim staff = CType(_form.Controls.Find("cmbStaff", True)(0), ComboBox)
        staff.Items.Add("All")
        staff.SelectedIndex = 0
    End Sub

    Private Shared Sub Save(ByVal visitor As Visitor, ByVal host As Host, ByVal login As Date, ByVal minutes As Integer)
        Dim vo As New VisitOccasion
        If visitor IsNot Nothing Then vo.Visitor = visitor
        vo.Host = host
        vo.LoginTime.Value = login
        vo.LogoutTime.Value = login.AddMinutes(minutes)
        vo.ValidToTime.Value = login.AddHours(12)
        Call New BsOccasionSave(vo, visitor Is Nothing).Execute()
    End Sub

    ''' <summary>Clicks the window's report button and returns the cells of the workbook it wrote.</summary>
    Private Function RunReport(ByVal button As String) As DataTable
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", _dataDir)
        Dim closer As New Timer With {.Interval = 300}
        AddHandler closer.Tick, Sub()
                                    For Each f As Form In Application.OpenForms.Cast(Of Form).Where(Function(o) o IsNot _form).ToList()
                                        f.Close()
                                    Next
                                End Sub
        closer.Start()
        Try
            GetType(VisitorTimeReport).GetMethod(button & "_Click", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(_form, {Nothing, EventArgs.Empty})
        Finally
            closer.Stop()
        End Try
        ' Without MONO_IOMAP the backslashes of the report path stay in the file name.
        Dim files = IO.Directory.GetFiles(_dataDir, "*VisitorTimeReport*.xls", SearchOption.AllDirectories)
        Assert.Single(files)
        Dim book As New SmartXLS.WorkBook
        book.read(files(0))
        File.Delete(files(0))
        Return book.ExportDataTable()
    End Function

    Private Shared Function Column(ByVal table As DataTable, ByVal index As Integer) As List(Of String)
        Return table.Rows.Cast(Of DataRow).Select(Function(r) If(TypeOf r(index) Is DBNull, "", CStr(r(index)))).Skip(1).ToList()
    End Function

    <Fact>
    Public Sub VisitorReportHasHoursPerVisitPerVisitorAndInAll()
        Dim sheet = RunReport("btnShowReport")

        Assert.Equal({"00:45:00", "00:45:00", "01:30:00", "", "01:00:00", "01:15:00", "02:15:00", "", "03:45:00"}, Column(sheet, 5))
        Assert.Equal({"Sum for Carl Guest", "Sum for Dora Guest"}, Column(sheet, 4).Where(Function(c) c.StartsWith("Sum for")))
    End Sub

    <Fact>
    Public Sub StaffReportsHaveHoursPerVisitAndPerHost()
        Dim detailed = Column(RunReport("btnShowReportDetailedStaff"), 3)
        Dim summary = RunReport("btnShowReportSummaryStaff")

        Assert.Equal({"08:00:00", "04:00:00", "12:00:00", "", "07:30:00", "07:30:00"}, detailed)
        Assert.Equal({"Anna Staff", "Bert Staff"}, Column(summary, 0))
        Assert.Equal({"12:00:00", "07:30:00"}, Column(summary, 1))
    End Sub

End Class
