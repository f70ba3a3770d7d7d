' Builds a host time report in a new .xls workbook with SmartXLS, saves it under local application
' data and opens it. The report is either a detailed list of visits per host or one line per host.
' CreateExcelFile sets column widths and styles the heading range that fits the chosen layout. It
' then runs HeadingTextSummary with DrawPartSummary, or HeadingText with DrawPart. The detailed
' writer needs the list sorted by host and the VisitorHoursPerVisit and VisitorTotalHours strings
' filled in beforehand; the summary writer computes its own totals from the raw visit seconds.
' Exceptions are only shown in a message box.
Imports SmartXLS
Imports SolveZo.BusinessObjects

Public Class TimeReportExcelSheetViewRenderStaff
#Region "private"
    ''' <summary>
    ''' Combined with a timestamp to name each report, giving the same folder and file naming as the
    ''' other report renderer.
    ''' </summary>
    Private Const EXCELSHEET_NAME As String = "\SolveZo\VisitorTimeReport"
    Dim row As Integer = 0
    ''' <summary>
    ''' Never changes from 0, so column + n is simply column index n.
    ''' </summary>
    Dim column As Integer = 0
#End Region

#Region "Public"
    Public Sub CreateExcelFile(ByVal visitorInfoList As List(Of VisitOccasion), ByVal isSummary As Boolean)
        Try
            'create worksheet
            Dim excelSheet As New WorkBook

            Dim savePath As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & EXCELSHEET_NAME & DateTime.Now.ToString("yyyyMMdd_HHmmss") & ".xls"
            ' Ensures the SolveZo folder exists before the first write.
            IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(savePath))
            excelSheet.setSheetName(0, VisitorTimeReportApplication.Singleton.Resources.Strings.VisitorTimeReport_hdrTopInfoHeaderText)
            excelSheet.Sheet = 0

            AutoResizeColumn(excelSheet)

            ' The styled range follows the layout: A1:B1 for the two summary columns, A1:D1 for
            ' the four detail columns.
            HeadingStyleSetUp(excelSheet, isSummary)

            If isSummary Then
                HeadingTextSummary(excelSheet)
                DrawPartSummary(excelSheet, visitorInfoList, savePath)
            Else
                HeadingText(excelSheet)
                DrawPart(excelSheet, visitorInfoList, savePath)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Information", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        End Try
    End Sub


    Public Sub AutoResizeColumn(ByVal excelSheet As WorkBook)
        Dim col As Integer = 0
        While col <= 5
            excelSheet.setColWidth(col, 6912)
            col += 1
        End While
    End Sub


    ''' <summary>
    ''' Same font, alignment and border steps as the other renderer's heading set-up, but the
    ''' selected range is picked from isSummary.
    ''' </summary>
    Public Sub HeadingStyleSetUp(ByVal excelSheet As WorkBook, ByVal isSummary As Boolean)
        'setup heading style first.
        If isSummary Then
            excelSheet.setSelection("A1:B1")
        Else
            excelSheet.setSelection("A1:D1")
        End If
        Dim rs As RangeStyle = excelSheet.getRangeStyle

        rs.FontName = "Arial"
        rs.FontSize = 210
        rs.FontColor = Color.Black.ToArgb
        rs.VerticalAlignment = 0
        rs.BottomBorder = 2
        rs.FontBold = True
        excelSheet.setRangeStyle(rs)
        excelSheet.setRowHeight(0, 478) '2 lines
    End Sub


    Public Sub HeadingText(ByVal excelSheet As WorkBook)
        ' Resets row to the heading row; the body writers then start from row 1.
        row = 0
        With VisitorTimeReportApplication.Singleton.Resources.Strings
            excelSheet.setText(row, column + 0, .VisitorTimeReport_hostName)
            excelSheet.setText(row, column + 1, .VisitorTimeReport_lblVisitorFromDate)
            excelSheet.setText(row, column + 2, .VisitorTimeReport_lblVisitToDate)
            excelSheet.setText(row, column + 3, .VisitorTimeReport_timePerVisit)
        End With
    End Sub
    Public Sub HeadingTextSummary(ByVal excelSheet As WorkBook)
        row = 0
        With VisitorTimeReportApplication.Singleton.Resources.Strings
            excelSheet.setText(row, column + 0, .VisitorTimeReport_hostName)
            excelSheet.setText(row, column + 1, .VisitorTimeReport_timePerVisit)
        End With
    End Sub


    Public Sub DrawPart(ByVal excelSheet As WorkBook, ByVal list As List(Of VisitOccasion), ByVal savePath As String)

        Dim strTotal As String
        Dim previousName As String
        With VisitorTimeReportApplication.Singleton.Resources.Strings
            ' An empty list still saves and opens a sheet holding only the headings.
            If list.Count <> "&H0" Then
                ' Seeding with the first host's ID makes the first visit join the current group,
                ' and the empty previousName makes its host name get written.
                Dim previousId As Integer = CInt(list(0).Host.ID.Number)
                strTotal = String.Empty
                previousName = String.Empty
                row = 1
                For Each visitor As VisitOccasion In list
                    ' Groups are runs of equal Host.ID.Number, which HostTotalHoursCalculation
                    ' provides by sorting; an unsorted list would split one host into several
                    ' groups, each with its own sum row.
                    If previousId = visitor.Host.ID.Number Then
                        ' The host name is written only on a group's first row; later rows carry
                        ' only sign-in, sign-out and duration.
                        If visitor.Host.FullName <> previousName Then
                            excelSheet.setText(row, column + 0, visitor.Host.FullName)
                            excelSheet.setText(row, column + 1, visitor.LoginTime.ToFormatString(True))
                            excelSheet.setText(row, column + 2, visitor.LogoutTime.ToFormatString(True))
                            excelSheet.setText(row, column + 3, visitor.VisitorHoursPerVisit)
                        Else
                            excelSheet.setText(row, column + 1, visitor.LoginTime.ToFormatString(True))
                            excelSheet.setText(row, column + 2, visitor.LogoutTime.ToFormatString(True))
                            excelSheet.setText(row, column + 3, visitor.VisitorHoursPerVisit)
                        End If
                        previousId = CInt(visitor.Host.ID.Number)
                        ' Each row of a group overwrites strTotal with its running total, so the
                        ' last row's full total ends up in the sum row.
                        strTotal = visitor.VisitorTotalHours
                        previousName = visitor.Host.FullName
                    Else
                        ' When the host changes, the previous group's sum label and total go in
                        ' columns C and D of the current row, then one row is left blank. Example:
                        ' host X with two visits and Y with one give X on rows 1 and 2, X's sum on
                        ' row 3, Y on row 5 and Y's sum on row 6.
                        excelSheet.setText(row, column + 2, .VisitorTimeReport_sumFor + previousName)
                        excelSheet.setText(row, column + 3, strTotal)
                        row = row + 2
                        excelSheet.setText(row, column + 0, visitor.Host.FullName)
                        excelSheet.setText(row, column + 1, visitor.LoginTime.ToFormatString(True))
                        excelSheet.setText(row, column + 2, visitor.LogoutTime.ToFormatString(True))
                        excelSheet.setText(row, column + 3, visitor.VisitorHoursPerVisit)
                        ' A new group starts with its own per-visit time, which is the right total
                        ' when the group has just one visit.
                        strTotal = visitor.VisitorHoursPerVisit
                        previousName = visitor.Host.FullName
                        previousId = CInt(visitor.Host.ID.Number)
                    End If

                    row = row + 1
                    excelSheet.write(savePath)
                Next

                ' The final group has no following host change, so its sum row is written after
                ' the loop.
                excelSheet.setText(row, column + 2, .VisitorTimeReport_sumFor + previousName)
                excelSheet.setText(row, column + 3, strTotal)
                excelSheet.write(savePath)
                Process.Start(savePath)
            Else
                excelSheet.write(savePath)
                Process.Start(savePath)
            End If
        End With

    End Sub

    Public Sub DrawPartSummary(ByVal excelSheet As WorkBook, ByVal list As List(Of VisitOccasion), ByVal savePath As String)
        Dim strTotal As String
        Dim previousName As String

        Dim previousId As Integer

        With VisitorTimeReportApplication.Singleton.Resources.Strings

            ' Distinct hosts in order of first appearance, compared by ID number, so the summary
            ' does not depend on the list being sorted.
            Dim hosts As New List(Of Host)

            For Each occation As VisitOccasion In list
                ' Copied into a local so the lambda captures this iteration's item.
                Dim aValue As VisitOccasion = occation
                If hosts.Exists(Function(a As Host) a.ID.Number = aValue.Host.ID.Number) = False Then
                    hosts.Add(aValue.Host)
                End If
            Next

            '(2) Loop in each cell
            If list.Count <> "&H0" Then
                previousId = CInt(list(0).Host.ID.Number)
                strTotal = String.Empty
                previousName = String.Empty
                row = 1
                For Each hostItem As Host In hosts
                    Dim aHost As Host = hostItem

                    ' Deferred query over the whole list, run by Sum once per host, so the work
                    ' grows with hosts times visits.
                    Dim query = From aVisitOcc In list Where aVisitOcc.Host.ID.Number = aHost.ID.Number

                    ' Sums the unrounded seconds as a Double, while the detailed layout rounds
                    ' each visit with CInt; for example, two visits of 1.6 s give 00:00:03 here
                    ' but 00:00:04 in the detailed totals.
                    Dim totalSecondsPerVisit As Double = query.Sum(Function(s) s.VisitorSecPerVisit.TotalSeconds)

                    excelSheet.setText(row, column + 0, aHost.FullName)
                    excelSheet.setText(row, column + 1, ConvertSecsToString(totalSecondsPerVisit, False))
                    row = row + 1
                    ' The workbook is saved after each host row and once more after the loop.
                    excelSheet.write(savePath)

                Next

                excelSheet.write(savePath)
                Process.Start(savePath)
            Else
                excelSheet.write(savePath)
                Process.Start(savePath)
            End If
        End With


    End Sub


    ''' <summary>
    ''' Same conversion as in HostTotalHoursCalculation: out-of-range input gives N/A, and with
    ''' ShowDays False days fold into hours, so 2 days 3 hours reads 51:00:00.
    ''' </summary>
    Public Function ConvertSecsToString(ByVal TotalSeconds As Double, ByVal ShowDays As Boolean) As String
        Dim retString As String = String.Empty
        If TotalSeconds >= 0 And TotalSeconds <= Double.MaxValue Then
            Dim t As TimeSpan = TimeSpan.FromSeconds(TotalSeconds)
            Dim strDay As String = String.Empty
            Dim strHour As String = String.Empty
            Dim strMin As String = String.Empty
            Dim strSec As String = String.Empty
            If ShowDays = True Then
                strDay = Format(t.Days, "#########00")
                strHour = Format(t.Hours, "00")
                strMin = Format(t.Minutes, "00")
                strSec = Format(t.Seconds, "00")
                retString = strDay + ":" + strHour + ":" + strMin + ":" + strSec
            Else
                strHour = Format((t.Days * 24) + t.Hours, "#########00")
                strMin = Format(t.Minutes, "00")
                strSec = Format(t.Seconds, "00")
                retString = strHour + ":" + strMin + ":" + strSec
            End If
        Else
            retString = "N/A"
        End If
        Return retString
    End Function


#End Region
End Class
