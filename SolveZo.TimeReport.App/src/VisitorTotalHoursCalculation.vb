Imports Microsoft.VisualBasic
Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices

Imports System
Imports System.Collections
Imports System.Collections.Generic
Imports System.Windows.Forms


Public Class VisitorTotalHoursCalculation

    ' Class variable
    Private _excelRender As TimeReportExcelSheetViewRender

    Public Sub New()

        _excelRender = New TimeReportExcelSheetViewRender

    End Sub


    ''' <summary>
    ''' Sets each visit's duration and its visitor's total, then renders the sheet with the
    ''' grand total. Visits are summed only while the next entry has the same visitor, so the
    ''' list, which comes by sign-in time, is first grouped by visitor ID. An empty list still
    ''' renders, with a grand total of "00:00:00".
    ''' </summary>
    Public Sub CalculationTotalHours(ByVal list As System.Collections.Generic.List(Of VisitOccasion))
        list = list.OrderBy(Function(v) v.Visitor.ID.Number).ThenBy(Function(v) v.LoginTime.Value).ToList()

        Dim cnt, j As Integer
        Dim hours As Integer = 0
        Dim total_hours As Integer = 0
        Dim item_cnt As Integer
        Dim total_hour_all As Integer = 0
        Dim Allvisitortotalhours As String


        item_cnt = list.Count
        ' /*==========================================================*/
        ' /*== Calculate SUM of Visitor hours for SPECIFIC Visitor ==*/
        ' /*==========================================================*/

        For cnt = 0 To item_cnt - 1

            ' /*=====================================*/
            ' /*== convert VisitorSecPerVisit in sec ==*/
            ' /*=====================================*/
            ' amount of total hours
            hours = CInt(list(cnt).VisitorSecPerVisit.TotalSeconds)

            ' /*===============================================*/
            ' /*== Save in VisitorHoursPerVisit a hour value ==*/
            ' /*===============================================*/

            ' format hours in String
            ' assign VisitorHoursPerVisits
            list(cnt).VisitorHoursPerVisit = ConvertSecsToString(hours, False)

            ' Calculate Total Hours for ALL VisitOccasions( Different VisitorID )
            total_hour_all = total_hour_all + hours

            ' /*====================================================*/
            ' /*== Save SUM of a total visitor hours for a Visitor==*/
            ' /*====================================================*/
            If (cnt > 0) Then

                ' A visitor's run is summed only at its first entry. Later entries of the same
                ' visitor skip this block and keep what was written here.
                If (list(cnt).Visitor.ID.Number <> list(cnt - 1).Visitor.ID.Number) Then

                    ' Scans forward until the first visit of another visitor. Each visit
                    ' passed gets the sum so far, and the run's first entry gets the full sum.
                    For j = cnt + 1 To list.Count - 1

                        ' if it is not different Visitor then sum its total hour for specific visitor
                        If (list(cnt).Visitor.ID.Number = list(j).Visitor.ID.Number) Then

                            ' CInt rounds fractional seconds to the nearest whole, ties to
                            ' even, and throws OverflowException above Int32.MaxValue seconds.
                            total_hours = CInt(list(j).VisitorSecPerVisit.TotalSeconds)
                            ' From here hours is the visitor's running total, not this visit's
                            ' length. The grand total was added before this point, so each
                            ' visit counts once there.
                            hours = hours + total_hours

                        Else

                            ' save number in string format - hours
                            list(cnt).VisitorTotalHours = ConvertSecsToString(hours, False)

                            ' next Visitor -> start loop from the beginning
                            Exit For

                        End If

                        ' Update total hours for every same visitor.
                        list(j).VisitorTotalHours = ConvertSecsToString(hours, False)

                    Next

                    ' the visitor's visits may run to the end of the list
                    list(cnt).VisitorTotalHours = ConvertSecsToString(hours, False)
                End If


            Else

                ' if index = 0
                If (item_cnt = 1) Then
                    ' save number in string format - hours
                    list(cnt).VisitorTotalHours = ConvertSecsToString(hours, False)

                Else
                    ' in case of there are several visits of this Visitor in the list
                    For j = cnt + 1 To item_cnt - 1

                        ' if it is not different Visitor then sum its total hour for specific visitor
                        If (list(cnt).Visitor.ID.Number = list(j).Visitor.ID.Number) Then

                            total_hours = CInt(list(j).VisitorSecPerVisit.TotalSeconds)
                            hours = hours + total_hours

                        Else

                            ' save number in string format - hours
                            list(cnt).VisitorTotalHours = ConvertSecsToString(hours, False)

                            ' next Visitor -> start loop from the beginning
                            Exit For

                        End If

                        ' Update total hours for every same visitor.
                        list(j).VisitorTotalHours = ConvertSecsToString(hours, False)

                    Next

                    ' the visitor's visits may run to the end of the list
                    list(cnt).VisitorTotalHours = ConvertSecsToString(hours, False)
                End If
            End If

            hours = 0

        Next

        ' Hours keep counting past 24 rather than rolling into days. For example, 93784
        ' seconds gives "26:03:04".
        Allvisitortotalhours = ConvertSecsToString(total_hour_all, False)

        _excelRender.CreateExcelFile(list, Allvisitortotalhours)

    End Sub


    ' /*=====================================*/
    ' /*== format hours in string HH:MM:SS ==*/
    ' /*=====================================*/
    Function ConvertSecsToString(ByVal TotalSeconds As Double, ByVal ShowDays As Boolean) As String
        Dim retString As String = String.Empty

        ' Negative input and NaN fail this test and return "N/A".
        If (TotalSeconds >= &H0 And TotalSeconds <= Double.MaxValue) Then
            'Variable Declaration
            Dim TS As New TimeSpan
            Dim tsDays As String = String.Empty
            Dim tsHours As String = String.Empty
            Dim tsMinutes As String = String.Empty
            Dim tsSeconds As String = String.Empty

            'Setting the Timespan from the double
            TS = TimeSpan.FromSeconds(TotalSeconds)

            ' With ShowDays, 93784 seconds gives "01:02:03:04". The "#########00" pattern pads
            ' to at least two digits and widens as needed.
            If ShowDays Then
                'Setting the tsDays
                tsDays = Format(TS.Days, "#########00")
                'Setting the tsHours
                tsHours = Format(TS.Hours, "00")
                'Setting the tsMinutes
                tsMinutes = Format(TS.Minutes, "00")
                'Setting the tsSeconds
                tsSeconds = Format(TS.Seconds, "00")
                'completing the conversion string
                retString = tsDays & ":" & tsHours & ":" & tsMinutes & ":" & tsSeconds
            Else

                ' added to hours the days
                tsHours = Format(TS.Days * 24 + TS.Hours, "#########00")
                'Setting the tsMinutes
                tsMinutes = Format(TS.Minutes, "00")
                'Setting the tsSeconds
                tsSeconds = Format(TS.Seconds, "00")

                'completing the conversion string
                retString = tsHours & ":" & tsMinutes & ":" & tsSeconds

            End If

        Else

            retString = "N/A"

        End If

        'return the string value
        Return retString
    End Function


End Class
