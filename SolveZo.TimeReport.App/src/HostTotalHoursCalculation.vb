' Computes a duration string for each visit and a running total per host on a list of visit
' occasions, then hands the list to the staff Excel renderer. CalculationTotalHours sorts a copy
' of the list and writes VisitorHoursPerVisit on every item. It writes VisitorTotalHours on the
' rows of each host group, and only then calls CreateExcelFile, which reads both string
' properties, so the totals must be set before rendering. ConvertSecsToString does all the time
' formatting.
Imports SolveZo.BusinessObjects

Public Class HostTotalHoursCalculation
    ''' <summary>
    ''' Created once with this object and reused on every call; each CreateExcelFile call builds its
    ''' own new workbook.
    ''' </summary>
    Private _excelRender As New TimeReportExcelSheetViewRenderStaff

    ''' <summary>
    ''' calculate total hours per visitor & each visit hours
    ''' </summary>
    Public Sub CalculationTotalHours(ByVal list As List(Of VisitOccasion), ByVal isSummary As Boolean)
        ' The list comes by sign-in time and is first grouped by Host.ID.Number. Every visit gets
        ' its own time string, and the rows after the first in a group get a running total. The
        ' last row of a group therefore holds the full total, which the renderer reads.
        list = list.OrderBy(Function(v) v.Host.ID.Number).ThenBy(Function(v) v.LoginTime.Value).ToList()
        Dim i As Integer = 0
        Dim j As Integer = 0
        Dim totalSeconds As Integer = 0
        Dim visitSeconds As Integer = 0

        Dim count As Integer = 0
        count = list.Count

        For i = 0 To count - 1
            'Each Visit
            totalSeconds = CInt(list.Item(i).VisitorSecPerVisit.TotalSeconds())
            list(i).VisitorHoursPerVisit = ConvertSecsToString(totalSeconds, False)

            'each visitor
            If i > 0 Then
                ' Only the first row of a host group starts the forward scan; later rows of that
                ' host just get their per-visit string. Example: visits of 3600, 1800 and 600 s
                ' for one host give rows two and three the running totals 01:30:00 and 01:40:00.
                If list(i).Host.ID.Number <> list(i - 1).Host.ID.Number Then
                    For j = i + 1 To count - 1
                        If list(i).Host.ID.Number = list(j).Host.ID.Number Then
                            visitSeconds = CInt(list(j).VisitorSecPerVisit.TotalSeconds())
                            totalSeconds += visitSeconds
                        Else
                            list(i).VisitorTotalHours = ConvertSecsToString(totalSeconds, False)
                            Exit For
                        End If
                        list(j).VisitorTotalHours = ConvertSecsToString(totalSeconds, False)
                    Next
                End If
            Else
                ' A one-item list has no following row to end the scan, so its total is set
                ' directly.
                If count = 1 Then
                    list(i).VisitorTotalHours = ConvertSecsToString(totalSeconds, False)
                Else
                    For j = i + 1 To count - 1
                        If list(i).Host.ID.Number = list(j).Host.ID.Number Then
                            visitSeconds = CInt(list(j).VisitorSecPerVisit.TotalSeconds())
                            totalSeconds += visitSeconds
                        Else
                            list(i).VisitorTotalHours = ConvertSecsToString(totalSeconds, False)
                            Exit For
                        End If
                        list(j).VisitorTotalHours = ConvertSecsToString(totalSeconds, False)
                    Next
                End If

            End If

            ' Reset so the next row starts from its own visit seconds and not from the previous
            ' group's sum.
            totalSeconds = 0
        Next

        _excelRender.CreateExcelFile(list, isSummary)

    End Sub

    ''' <summary>
    ''' Negative seconds, NaN and infinity fail the range test and return N/A. With ShowDays False,
    ''' days are folded into hours, so 90061 s gives 25:01:01; with ShowDays True it gives
    ''' 01:01:01:01. The "#########00" pattern pads to at least two digits and lets larger counts
    ''' grow.
    ''' </summary>
    Public Function ConvertSecsToString(ByVal TotalSeconds As Double, ByVal ShowDays As Boolean) As String
        Dim retString As String = String.Empty
        If TotalSeconds >= 0 And TotalSeconds <= Double.MaxValue Then
            ' TimeSpan.FromSeconds throws OverflowException for values beyond the TimeSpan range.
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
End Class
