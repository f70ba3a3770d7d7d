Imports SolveZo.Common

''' <summary>
''' The statistics page: a chart of the visits per host, host department, visitor company, in
''' total or on average, per hour, day, week or month between two dates.
''' </summary>
Public Class ReportsUI
    Inherits PageBase
    Implements IPrintablePage

    Public Enum ReportType
        VisitsPerHostAndDate
        VisitsPerHostDepartmentAndDate
        VisitsPerVisitorCompanyAndDate
        VisitsTotalPerDate
        VisitsAveragelPerDate
    End Enum

    ''' <summary>
    ''' Page provider.
    ''' </summary>
    Public Shared Provider As New GenericSingletonPageProvider(Of ReportsUI)

    Private ReadOnly hdrTop As New PageHeader With {.Dock = DockStyle.Top}
    Private ReadOnly pnlOptions As New FlowLayoutPanel With {.Dock = DockStyle.Top, .Height = 34, .Padding = New Padding(4)}
    Private ReadOnly cmbReport As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Width = 220}
    Private ReadOnly txtCriteria As New TextBox With {.Width = 150}
    Private ReadOnly cmbUnit As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Width = 90}
    Private ReadOnly dtpFrom As New DateTimePicker With {.Format = DateTimePickerFormat.Short, .Width = 100}
    Private ReadOnly dtpTo As New DateTimePicker With {.Format = DateTimePickerFormat.Short, .Width = 100}
    Private WithEvents btnShow As New Button With {.AutoSize = True}
    Friend ReadOnly Statistics As New VisitStatistics With {.Dock = DockStyle.Fill}

    Public Sub New()
        MyBase.New()
        dtpFrom.Value = Date.Today.AddMonths(-1)
        pnlOptions.Controls.AddRange(New Control() {cmbReport, txtCriteria, cmbUnit, dtpFrom, dtpTo, btnShow})
        Controls.Add(Statistics)
        Controls.Add(pnlOptions)
        Controls.Add(hdrTop)
        hdrTop.InfoImage = My.Resources.pie_chart_32
        For Each unit As VisitStatistics.ReportCalenderUnit In {VisitStatistics.ReportCalenderUnit.PerHour, VisitStatistics.ReportCalenderUnit.PerDay, VisitStatistics.ReportCalenderUnit.PerWeek, VisitStatistics.ReportCalenderUnit.PerMonth}
            cmbUnit.Items.Add(unit)
        Next
        cmbUnit.SelectedItem = VisitStatistics.ReportCalenderUnit.PerDay
    End Sub

    Protected Overrides Sub LocalizePage(ByVal strings As ManagerStringTable)
        hdrTop.InfoHeaderText = strings.StartPageUI_lnkStatistics
        hdrTop.InfoText = strings.StartPageUI_lblStatisticsInfo
        btnShow.Text = strings.ButtonOK
        Dim index As Integer = Math.Max(0, cmbReport.SelectedIndex)
        cmbReport.Items.Clear()
        cmbReport.Items.AddRange(New Object() {strings.ReportsUI_TextReportVisitsPerHost, strings.ReportsUI_TextReportVisitsPerHostDepartment,
                                 strings.ReportsUI_TextReportVisitsPerVisitorCompany, strings.ReportsUI_TextReportVisitsTotal, strings.ReportsUI_TextReportVisitsAverage})
        cmbReport.SelectedIndex = index
    End Sub

    Public ReadOnly Property SelectedReport As ReportType
        Get
            Return CType(Math.Max(0, cmbReport.SelectedIndex), ReportType)
        End Get
    End Property

    ''' <summary>
    ''' Draws the chart of the report; False when the criteria match no host.
    ''' </summary>
    Public Function ShowReport(ByVal report As ReportType, ByVal criteria As String, ByVal unit As VisitStatistics.ReportCalenderUnit, ByVal fromDate As Date, ByVal toDate As Date) As Boolean
        cmbReport.SelectedIndex = report
        txtCriteria.Text = criteria
        cmbUnit.SelectedItem = unit
        Statistics.LocationId = CInt(ManagerApplication.Singleton.SelectedLocationID)
        Select Case report
            Case ReportType.VisitsPerHostAndDate
                Return Statistics.ShowVisitsPerHost(criteria, unit, fromDate, toDate)
            Case ReportType.VisitsPerHostDepartmentAndDate
                Return Statistics.ShowVisitsPerHostDepartment(criteria, unit, fromDate, toDate)
            Case ReportType.VisitsPerVisitorCompanyAndDate
                Return Statistics.ShowVisitsPerVisitorCompany(criteria, unit, fromDate, toDate)
            Case ReportType.VisitsAveragelPerDate
                Return Statistics.ShowVisitsAverage(unit, fromDate, toDate)
            Case Else
                Return Statistics.ShowVisitsTotal(unit, fromDate, toDate)
        End Select
    End Function

    Private Sub btnShow_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnShow.Click
        ShowReport(SelectedReport, txtCriteria.Text.Trim, CType(cmbUnit.SelectedItem, VisitStatistics.ReportCalenderUnit), dtpFrom.Value.Date, dtpTo.Value.Date)
    End Sub

    Public Function CreatePrintDocument() As System.Drawing.Printing.PrintDocument Implements IPrintablePage.CreatePrintDocument
        Return New ReportsPrintDoc(Statistics.zdgStats.GetImage(), Font, SelectedReport, txtCriteria.Text,
                                   CType(cmbUnit.SelectedItem, VisitStatistics.ReportCalenderUnit))
    End Function

End Class
