Imports SolveZo.BusinessObjects

''' <summary>
''' The reports are written as workbooks under the local application data folder, then opened
''' with the shell, which this machine lacks; the message box telling so is closed by a timer.
''' </summary>
Public Class TimeReportTests

    Private Shared ReadOnly _app As New VisitorTimeReportApplication()
    Private ReadOnly _dataDir As String = Path.Combine(Path.GetTempPath(), "timereport" & Guid.NewGuid().ToString("N"))

    Private Shared Function Visit(ByVal visitorId As Long, ByVal hostId As Long, ByVal hostName As String, ByVal seconds As Integer) As VisitOccasion
        Dim vo As New VisitOccasion
        vo.Visitor.ID.Number = visitorId
        vo.Visitor.FullName = "Visitor " & visitorId
        vo.Host.ID.Number = hostId
        vo.Host.FullName = hostName
        vo.LoginTime.Value = New Date(2026, 1, 5, 8, 0, 0)
        vo.LogoutTime.Value = vo.LoginTime.Value.AddSeconds(seconds)
        vo.VisitorSecPerVisit = TimeSpan.FromSeconds(seconds)
        Return vo
    End Function

    ''' <summary>Runs the report and returns the cells of the workbook it wrote.</summary>
    Private Function RunReport(ByVal report As Action) As DataTable
        Directory.CreateDirectory(Path.Combine(_dataDir, "SolveZo"))
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", _dataDir)
        Dim closer As New Timer With {.Interval = 300}
        AddHandler closer.Tick, Sub()
                                    For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                        f.Close()
                                    Next
                                End Sub
        closer.Start()
        Try
            report()
        Finally
            closer.Stop()
        End Try
        ' Without MONO_IOMAP the backslashes of the report path stay in the file name.
        Dim files = Directory.GetFiles(Path.Combine(_dataDir, "SolveZo"), "VisitorTimeReport*.xls").Concat(
                    Directory.GetFiles(Path.GetDirectoryName(_dataDir), Path.GetFileName(_dataDir) & "*VisitorTimeReport*.xls")).ToList()
        Assert.Single(files)
        Dim book As New SmartXLS.WorkBook
        book.read(files(0))
        File.Delete(files(0))
        Return book.ExportDataTable()
    End Function

    Private Shared Function Column(ByVal table As DataTable, ByVal index As Integer) As List(Of String)
        Return table.Rows.Cast(Of DataRow).Select(Function(r) If(TypeOf r(index) Is DBNull, "", CStr(r(index)))).ToList()
    End Function

    <Fact>
    Public Sub VisitorReportHasHoursPerVisitPerVisitorAndInAll()
        Dim visits As New List(Of VisitOccasion) From {Visit(1, 10, "Host A", 600), Visit(1, 10, "Host A", 900), Visit(2, 10, "Host A", 300)}

        Dim hours = Column(RunReport(Sub() Call New VisitorTotalHoursCalculation().CalculationTotalHours(visits)), 5)

        Assert.Equal({"00:10:00", "00:15:00", "00:25:00", "", "00:05:00", "00:05:00", "", "00:30:00"}, hours.Skip(1))
    End Sub

    <Fact>
    Public Sub StaffReportsHaveHoursPerVisitAndPerHost()
        Dim visits As New List(Of VisitOccasion) From {Visit(0, 10, "Host A", 600), Visit(0, 10, "Host A", 900), Visit(0, 11, "Host B", 3600)}

        Dim detailed = Column(RunReport(Sub() Call New HostTotalHoursCalculation().CalculationTotalHours(visits, False)), 3)
        Dim summary = RunReport(Sub() Call New HostTotalHoursCalculation().CalculationTotalHours(visits, True))

        Assert.Equal({"00:10:00", "00:15:00", "00:25:00", "", "01:00:00", "01:00:00"}, detailed.Skip(1))
        Assert.Equal({"Host A", "Host B"}, Column(summary, 0).Skip(1))
        Assert.Equal({"00:25:00", "01:00:00"}, Column(summary, 1).Skip(1))
    End Sub

End Class
