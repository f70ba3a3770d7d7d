' Prints a one-page visit report from data handed in at construction. The PrintPage handler draws
' a bold title, then lines for the report type, the selection criteria, the current Windows user
' and the print time. It then stretches the supplied chart bitmap across the page's margin width
' below a fixed top offset. The constructor only stores references, so the bitmap and text font
' stay owned by the caller and must still be valid when printing runs.
Imports Alnovik.ApplicationFramework
Imports SolveZo.Manager.App.ReportsUI

Public Class ReportsPrintDoc
    Inherits Drawing.Printing.PrintDocument
    Implements ILandscapePrintDocument

    Private _textFont As Font
    Private _graph As Bitmap
    Private _report As ReportType
    Private _criteria As String
    Private _calenderUnit As VisitStatistics.ReportCalenderUnit

    Private IMAGE_MARGIN As Integer = 50
    ''' <summary>
    ''' The chart's top edge sits at a fixed 150 units from the page top, whatever height the text
    ''' lines above it take.
    ''' </summary>
    Private IMAGE_LOCATION_Y As Integer = 150
    Private ROW_SPACING As Single = 2

    Public Sub New(ByVal graph As Bitmap, ByVal textFont As Font, _
                   ByVal report As ReportType, ByVal criteria As String, _
                   ByVal calenderUnit As VisitStatistics.ReportCalenderUnit)

        _textFont = textFont
        _graph = graph
        _report = report
        _criteria = criteria
        _calenderUnit = calenderUnit

    End Sub


    Private Sub ReportsPrintDoc_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles Me.PrintPage

        ' Stays empty when _report is none of the five cases below, so the report type line then
        ' prints only its label.
        Dim reportName As String = String.Empty
        Dim strings As SolveZo.Common.ManagerStringTable = ManagerApplication.Singleton.Resources.Strings

        Select Case Me._report
            Case ReportType.VisitsPerHostAndDate
                reportName = strings.ReportsUI_TextReportVisitsPerHost
            Case ReportType.VisitsPerHostDepartmentAndDate
                reportName = strings.ReportsUI_TextReportVisitsPerHostDepartment
            Case ReportType.VisitsPerVisitorCompanyAndDate
                reportName = strings.ReportsUI_TextReportVisitsPerVisitorCompany
            Case ReportType.VisitsTotalPerDate
                reportName = strings.ReportsUI_TextReportVisitsTotal
            Case ReportType.VisitsAveragelPerDate
                reportName = strings.ReportsUI_TextReportVisitsAverage
        End Select

        Dim headerFont As New Font(_textFont, FontStyle.Bold)
        Dim printedBy As String = System.IO.Path.GetFileName(System.Security.Principal.WindowsIdentity.GetCurrent().Name)

        e.Graphics.DrawString(strings.ReportsPrintDoc_VisitReport, headerFont, _
        Brushes.Black, 50, (50 + (1 * headerFont.Height)) + ROW_SPACING)

        e.Graphics.DrawString(strings.ReportsPrintDoc_ReportType & reportName, _textFont, _
        Brushes.Black, 50, (50 + (2 * _textFont.Height)) + ROW_SPACING)

        e.Graphics.DrawString(strings.ReportsPrintDoc_Selection & _criteria, _textFont, _
        Brushes.Black, 50, (50 + (3 * _textFont.Height)) + ROW_SPACING)

        e.Graphics.DrawString(strings.ReportsPrintDoc_CreatedBy & printedBy, _textFont, _
        Brushes.Black, 50, (50 + (4 * _textFont.Height)) + ROW_SPACING)

        e.Graphics.DrawString(strings.ReportsPrintDoc_PrintDate & Date.Now.ToString, _textFont, _
        Brushes.Black, 50, (50 + (5 * _textFont.Height)) + ROW_SPACING)

        ' Spans the margin width from y = 150 down; with MarginBounds.Height 900 the rectangle is
        ' 750 tall. DrawImage scales the bitmap to fill it without keeping its aspect ratio.
        Dim printableGraphicArea As Rectangle = New Rectangle(e.MarginBounds.Left, _
                    IMAGE_LOCATION_Y, e.MarginBounds.Width, e.MarginBounds.Height - IMAGE_LOCATION_Y)

        e.Graphics.DrawImage(_graph, printableGraphicArea)

        ' Only the font created here is disposed; _textFont and _graph belong to the caller.
        headerFont.Dispose()
        strings = Nothing

    End Sub

End Class
