' Draws bar charts of visit counts over a date range, grouped per hour, day, week or month, on the
' zdgStats graph control. Each public Show method builds a BsOccasionGetListViewStatistic query,
' optionally filtered by host, host department or visitor company, runs it in a ServiceSession and
' hands the resulting VisitOccasion list to ShowVisits. ShowVisits creates a zero bucket for each
' unit it steps through in the range, counts each visit by its login date into a bucket, can
' divide the counts by the number of units, and draws one bar per bucket. Every query reads
' LocationId and UserSearchAllowedLocationId, so set both before calling a Show method. Each Show
' method returns False when nothing was drawn and True after a chart is drawn.
Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices


Public Class VisitStatistics

#Region "Variables"
    ''' <summary>
    ''' The numbers are set explicitly and don't follow declaration order; this class only compares
    ''' members by name, so anything that stores these as integers depends on the numbers, not the
    ''' order.
    ''' </summary>
    Public Enum ReportCalenderUnit
        PerDay = 2
        PerWeek = 0
        PerMonth = 1
        PerHour = 3
    End Enum
    ''' <summary>
    ''' Copied into Options.LocationID of every statistic query this class builds.
    ''' </summary>
    Public LocationId As Integer = 0
    ''' <summary>
    ''' Copied as-is into Options.UsersSearchAllowedLocationIds of every statistic query; it is
    ''' never parsed here.
    ''' </summary>
    Public UserSearchAllowedLocationId As String = String.Empty
#End Region

#Region "Attributes"
    
#End Region

#Region "Property"


#End Region

#Region "Constructor"
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.



    End Sub
    
#End Region

#Region "Methods"
    ''' <summary>
    ''' Needs two service calls in one session: first the host is found by full name, then its
    ''' visits are fetched by the host's ID.
    ''' </summary>
    Public Function ShowVisitsPerHost(ByVal hostFullName As String, ByVal calenderUnit As VisitStatistics.ReportCalenderUnit, ByVal fromDate As Date, ByVal toDate As Date) As Boolean
        Dim session As New Alnovik.BusinessServices.ServiceSession
        Dim getListOption As New IHostServices.GetListOptions
        ' The result read below is Nothing when no host matches the name.
        Dim findBs As New BsHostFind(hostFullName, True, getListOption)
        session.ExecuteDataContextService(findBs)
        Dim h As Host = findBs.Result
        ' With no matching host the method returns False before the chart is touched, so the
        ' previous chart stays on screen.
        If h IsNot Nothing Then
            Dim bs As New BsOccasionGetListViewStatistic
            bs.Options.LocationID = LocationId
            bs.Options.UsersSearchAllowedLocationIds = Me.UserSearchAllowedLocationId
            ' Related host, visitor, location and image data are not loaded; ShowVisits only reads
            ' each visit's LoginTime.
            bs.Options.IsUnLimitedMax = True
            bs.Options.GetHost = False
            bs.Options.GetVisitor = False
            bs.Options.GetLocation = False
            bs.Options.GetImages = False
            ' Filters by host ID with FieldFilterOperation.None, passing the found host's ID
            ' number as the value.
            bs.Options.FieldFilter = IVisitOccasionServices.FieldFilterType.HostId_IT_I
            bs.Options.FieldFilterOp = IVisitOccasionServices.FieldFilterOperation.None
            bs.Options.FieldFilterValue = h.ID.Number
            bs.Options.DateFilterFrom = fromDate
            bs.Options.DateFilterTo = toDate
            ' The per-hour flag is set only for PerHour; day, week and month all send False and
            ' are grouped here, not by the service.
            If calenderUnit = ReportCalenderUnit.PerHour Then
                bs.Options.ViewStatisticCalenderUnitPerHour = True
            Else
                bs.Options.ViewStatisticCalenderUnitPerHour = False
            End If
            session.ExecuteDataContextService(bs)
            ' The host name becomes the chart title and the bar's legend text; counts are raw, not
            ' averaged.
            Return ShowVisits(bs.Result, calenderUnit, fromDate, toDate, hostFullName, False)
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Same query as ShowVisitsPerHost but without a host lookup; the department text goes straight
    ''' into the field filter, and it also becomes the chart title.
    ''' </summary>
    Public Function ShowVisitsPerHostDepartment(ByVal hostDepartment As String, ByVal calenderUnit As VisitStatistics.ReportCalenderUnit, ByVal fromDate As Date, ByVal toDate As Date) As Boolean
        Dim bs As New BsOccasionGetListViewStatistic
        bs.Options.LocationID = LocationId
        bs.Options.UsersSearchAllowedLocationIds = Me.UserSearchAllowedLocationId
        bs.Options.IsUnLimitedMax = True
        bs.Options.GetHost = False
        bs.Options.GetVisitor = False
        bs.Options.GetLocation = False
        bs.Options.GetImages = False
        bs.Options.FieldFilter = IVisitOccasionServices.FieldFilterType.Department_HST
        bs.Options.FieldFilterOp = IVisitOccasionServices.FieldFilterOperation.None
        bs.Options.FieldFilterValue = hostDepartment
        bs.Options.DateFilterFrom = fromDate
        bs.Options.DateFilterTo = toDate
        If calenderUnit = ReportCalenderUnit.PerHour Then
            bs.Options.ViewStatisticCalenderUnitPerHour = True
        Else
            bs.Options.ViewStatisticCalenderUnitPerHour = False
        End If
        Dim session As New Alnovik.BusinessServices.ServiceSession
        session.ExecuteDataContextService(bs)
        Return ShowVisits(bs.Result, calenderUnit, fromDate, toDate, hostDepartment, False)
    End Function

    ''' <summary>
    ''' Same query shape again, filtered by the visitor's company text, which is also used as the
    ''' chart title.
    ''' </summary>
    Public Function ShowVisitsPerVisitorCompany(ByVal visitorCompany As String, ByVal calenderUnit As VisitStatistics.ReportCalenderUnit, ByVal fromDate As Date, ByVal toDate As Date) As Boolean
        Dim bs As New BsOccasionGetListViewStatistic
        bs.Options.LocationID = LocationId
        bs.Options.UsersSearchAllowedLocationIds = Me.UserSearchAllowedLocationId
        bs.Options.IsUnLimitedMax = True
        bs.Options.GetHost = False
        bs.Options.GetVisitor = False
        bs.Options.GetLocation = False
        bs.Options.GetImages = False
        bs.Options.FieldFilter = IVisitOccasionServices.FieldFilterType.Company_VST
        bs.Options.FieldFilterOp = IVisitOccasionServices.FieldFilterOperation.None
        bs.Options.FieldFilterValue = visitorCompany
        bs.Options.DateFilterFrom = fromDate
        bs.Options.DateFilterTo = toDate
        If calenderUnit = ReportCalenderUnit.PerHour Then
            bs.Options.ViewStatisticCalenderUnitPerHour = True
        Else
            bs.Options.ViewStatisticCalenderUnitPerHour = False
        End If
        Dim session As New Alnovik.BusinessServices.ServiceSession
        session.ExecuteDataContextService(bs)
        Return ShowVisits(bs.Result, calenderUnit, fromDate, toDate, visitorCompany, False)
    End Function

    ''' <summary>
    ''' Draws the same unfiltered data as ShowVisitsTotal but with useAverage set, so each bar is
    ''' its bucket's count divided by the number of units in the range.
    ''' </summary>
    Public Function ShowVisitsAverage(ByVal calenderUnit As VisitStatistics.ReportCalenderUnit, ByVal fromDate As Date, ByVal toDate As Date) As Boolean
        If calenderUnit = ReportCalenderUnit.PerMonth Then
            ' The start moves to the 1st of its month. The end moves to the 1st of its month, then
            ' forward one month and back one day, so it lands on the last day of its own month.
            fromDate = fromDate.Date.AddDays(-fromDate.Date.Day + 1)
            ' Example: a toDate on day 17 of a 30-day month goes to day 1, then AddMonths(1) gives
            ' the 1st of the next month and AddDays(-1) gives day 30.
            toDate = toDate.Date.AddDays(-toDate.Date.Day + 1)
            toDate = toDate.AddMonths(1).AddDays(-1)
        End If
        ' The widened dates are used both for the query and for the bucket and average arithmetic
        ' in ShowVisits.
        Return ShowVisits(GetVisitOccasion(fromDate, toDate, calenderUnit), calenderUnit, fromDate, toDate, ManagerApplication.Singleton.Resources.Strings.ReportsUI_TextReportVisitsTotal, True)
    End Function
    ''' <summary>
    ''' Dates are passed through unchanged, so in PerMonth a partial first or last month is counted
    ''' only for the days inside the range.
    ''' </summary>
    Public Function ShowVisitsTotal(ByVal calenderUnit As VisitStatistics.ReportCalenderUnit, ByVal fromDate As Date, ByVal toDate As Date) As Boolean
        Return ShowVisits(GetVisitOccasion(fromDate, toDate, calenderUnit), calenderUnit, fromDate, toDate, ManagerApplication.Singleton.Resources.Strings.ReportsUI_TextReportVisitsTotal, False)
    End Function

    ''' <summary>
    ''' The one query here with no field filter; it returns every visit the location settings allow
    ''' within the dates.
    ''' </summary>
    Private Function GetVisitOccasion(ByVal fromDate As Date, ByVal toDate As Date, ByVal calenderUnit As VisitStatistics.ReportCalenderUnit) As List(Of VisitOccasion)
        Dim bs As New BsOccasionGetListViewStatistic
        bs.Options.LocationID = LocationId
        bs.Options.UsersSearchAllowedLocationIds = Me.UserSearchAllowedLocationId
        bs.Options.IsUnLimitedMax = True
        bs.Options.GetHost = False
        bs.Options.GetVisitor = False
        bs.Options.GetLocation = False
        bs.Options.GetImages = False
        ' Dates are matched against the visits' login time, the same field ShowVisits counts by.
        bs.Options.DateFilter = IVisitOccasionServices.DateFilterType.LoginTime
        bs.Options.DateFilterFrom = fromDate
        bs.Options.DateFilterTo = toDate

        If calenderUnit = ReportCalenderUnit.PerHour Then
            bs.Options.ViewStatisticCalenderUnitPerHour = True
        Else
            bs.Options.ViewStatisticCalenderUnitPerHour = False
        End If

        Dim session As New Alnovik.BusinessServices.ServiceSession
        session.ExecuteDataContextService(bs)
        Return bs.Result
    End Function

    ''' <summary>
    ''' Returns False and shows the no-data title when the list is empty; otherwise replaces the
    ''' chart with one bar series and returns True.
    ''' </summary>
    Private Function ShowVisits(ByVal visitList As List(Of VisitOccasion), ByVal calenderUnit As VisitStatistics.ReportCalenderUnit, ByVal fromDate As Date, ByVal toDate As Date, ByVal criteriaName As String, ByVal useAverage As Boolean) As Boolean
        If visitList.Count = 0 Then
            ShowEmptyResult()
            Return False
        End If

        ' Old text labels live in GraphObjList, so it must be cleared along with the curves or
        ' labels from the previous chart would remain.
        zdgStats.GraphPane.CurveList.Clear()
        zdgStats.GraphPane.GraphObjList.Clear()
        Dim myPane As ZedGraph.GraphPane = zdgStats.GraphPane

        ' Clear everything from the current pane
        myPane.CurveList.Clear()

        ' Set the labels and titles for the graph and each axis
        myPane.Title.Text = criteriaName
        Select Case calenderUnit
            Case ReportCalenderUnit.PerDay
                myPane.XAxis.Title.Text = ManagerApplication.Singleton.Resources.Strings.VisitStatisticsUI_StrDay
            Case ReportCalenderUnit.PerWeek
                myPane.XAxis.Title.Text = ManagerApplication.Singleton.Resources.Strings.VisitStatisticsUI_StrWeek
            Case ReportCalenderUnit.PerMonth
                myPane.XAxis.Title.Text = ManagerApplication.Singleton.Resources.Strings.VisitStatisticsUI_StrMonth
            Case ReportCalenderUnit.PerHour
                myPane.XAxis.Title.Text = ManagerApplication.Singleton.Resources.Strings.VisitStatisticsUI_StrHour
        End Select
        myPane.YAxis.Title.Text = ManagerApplication.Singleton.Resources.Strings.VisitStatisticsUI_StrNoVisits
        ' Ticks are whole numbers one apart, since counts are whole; averaged values are still
        ' plotted at their exact height.
        myPane.YAxis.Scale.Format = "n0"
        myPane.YAxis.Scale.MajorStep = 1

        ' try to get the full date range
        Dim i As Date = fromDate.Date
        ' sl holds week, month and hour buckets under text keys whose format makes text order
        ' match time order; sd holds day buckets keyed by Date.
        Dim sl As New SortedList(Of String, Integer)
        Dim sd As New SortedList(Of Date, Integer)
        ' The loop bound is 23:59 on toDate's day, so the last day of the range is still visited.
        Dim toDate2 As Date = toDate.Date.AddDays(1).AddMinutes(-1)
        ' Creates zero buckets so units with no visits still get a bar. For PerHour over three
        ' days, i steps through 72 hours but the keys repeat "00" to "23", so only 24 buckets
        ' exist and each holds visits from all three days.
        While i < toDate2
            If calenderUnit = ReportCalenderUnit.PerDay Then
                InitiateUnitPerDay(sd, i, calenderUnit)
            ElseIf calenderUnit = ReportCalenderUnit.PerWeek Or calenderUnit = ReportCalenderUnit.PerMonth Or calenderUnit = ReportCalenderUnit.PerHour Then
                InitiateUnit(sl, i, calenderUnit)
            End If

            Select Case calenderUnit
                Case ReportCalenderUnit.PerDay
                    i = i.AddDays(1)
                Case ReportCalenderUnit.PerWeek
                    i = i.AddDays(7)
                Case ReportCalenderUnit.PerMonth
                    i = i.AddMonths(1)
                Case ReportCalenderUnit.PerHour
                    i = i.AddHours(1)
            End Select
        End While

        ' Make up some data points  
        Dim myPointList As New ZedGraph.PointPairList
        Dim typedArray As String() = Nothing
        ' Visits whose login date lies outside fromDate..toDate, or that have no login time, are
        ' skipped even if the service returned them.
        If calenderUnit = ReportCalenderUnit.PerDay Then
            ' Reports for Per day
            For Each visit As VisitOccasion In visitList
                If IsWithinDateRange(visit.LoginTime, fromDate, toDate) Then
                    IncreaseUnitCountPerDay(sd, visit.LoginTime.Value, calenderUnit)
                End If
            Next

            Dim averageByDate As New SortedList(Of Date, Double)
            If useAverage Then
                Dim totalVisit As Integer = 0
                For j As Integer = 0 To sd.Count - 1
                    totalVisit += sd.Values(j)
                Next
                ' Example: a range of three days with 6 visits on one day plots 2.0 for that day.
                ' Days comes from the full date-time difference, so a time of day on either date
                ' can change the count.
                Dim totalNumOfDay As Integer = toDate.Subtract(fromDate).Days + 1
                For j As Integer = 0 To sd.Count - 1
                    Dim theDate As Date = sd.Keys(j)
                    Dim avg As Double = CDbl(sd.Values(j)) / CDbl(totalNumOfDay)
                    averageByDate.Add(theDate, avg)
                Next
            End If

            ' Day keys have no time part; CStr turns them into text in the current culture for the
            ' axis.
            Dim dayLabels(sd.Count - 1) As String
            For j As Integer = 0 To sd.Count - 1
                Dim theDate As Date = sd.Keys(j)
                dayLabels(j) = CStr(theDate)
                If useAverage Then
                    ' Point X is the bucket's position j, and label j is that bucket's text, so
                    ' bars and labels stay paired.
                    myPointList.Add(j, averageByDate(theDate))
                Else
                    myPointList.Add(j, CDbl(sd(theDate)))
                End If
            Next
            typedArray = dayLabels
        ElseIf calenderUnit = ReportCalenderUnit.PerWeek Or calenderUnit = ReportCalenderUnit.PerMonth Or calenderUnit = ReportCalenderUnit.PerHour Then
            For Each visit As VisitOccasion In visitList
                If IsWithinDateRange(visit.LoginTime, fromDate, toDate) Then
                    IncreaseUnitCount(sl, visit.LoginTime.Value, calenderUnit)
                End If
            Next

            Dim averageByString As New SortedList(Of String, Double)
            If useAverage Then
                ' Counts the months from fromDate to toDate, both ends included.
                If calenderUnit = ReportCalenderUnit.PerMonth Then
                    Dim tmpDate As Date
                    tmpDate = fromDate.Date
                    Dim ds As Integer = tmpDate.Month
                    tmpDate = toDate.Date
                    ds -= tmpDate.Month
                    ' Example: from month 11 of one year to month 2 of the next gives 11 - 2 + 12
                    ' * (-1) = -3; Math.Abs plus 1 makes 4 months, so a month with 8 visits plots
                    ' 2.0.
                    ds += 12 * (fromDate.Date.Year - tmpDate.Year)
                    Dim totalNumOfMonth As Integer = Math.Abs(ds) + 1
                    Dim totalVisit As Double = 0
                    For j As Integer = 0 To sl.Count - 1
                        totalVisit += sl.Values(j)
                    Next
                    For j As Integer = 0 To sl.Count - 1
                        Dim theKey As String = sl.Keys(j)
                        Dim avg As Double = CDbl(sl.Values(j)) / CDbl(totalNumOfMonth)
                        averageByString.Add(theKey, avg)
                    Next
                ElseIf calenderUnit = ReportCalenderUnit.PerWeek Then
                    ' The week divisor is the number of week buckets in sl, including any added
                    ' while counting visits, not a count taken from the dates.
                    Dim totalNumOfWeek As Integer = sl.Count
                    Dim totalVisit As Double = 0
                    For j As Integer = 0 To sl.Count - 1
                        totalVisit += sl.Values(j)
                    Next
                    For j As Integer = 0 To sl.Count - 1
                        Dim theKey As String = sl.Keys(j)
                        Dim avg As Double = CDbl(sl.Values(j)) / CDbl(totalNumOfWeek)
                        averageByString.Add(theKey, avg)
                    Next
                Else
                    ' Hour buckets are divided by the number of days: over 5 days, 15 visits at
                    ' hour "09" plot 3.0, the average per day for that hour.
                    Dim totalNumOfDay As Integer = toDate.Subtract(fromDate).Days + 1
                    For j As Integer = 0 To sl.Count - 1
                        Dim theKey As String = sl.Keys(j)
                        Dim avg As Double = CDbl(sl.Values(j)) / CDbl(totalNumOfDay)
                        averageByString.Add(theKey, avg)
                    Next
                End If
            End If

            ' Labels are the bucket keys themselves, in sorted order, e.g. "(year) 05" for a week
            ' or "(year-03)" plus the month name for a month.
            Dim ss(sl.Count - 1) As String
            For j As Integer = 0 To sl.Count - 1
                Dim theKey As String = sl.Keys(j)
                ss(j) = theKey
                If useAverage Then
                    myPointList.Add(j, averageByString(theKey))
                Else
                    myPointList.Add(j, CDbl(sl(theKey)))
                End If
            Next
            typedArray = ss
        End If

        ' Text axis type places label j under point j instead of treating the X values as numbers.
        myPane.XAxis.Scale.TextLabels = typedArray
        ' Manually set the XAxis type to Text
        myPane.XAxis.Type = ZedGraph.AxisType.Text

        ' Add a bar to our graph - Data array based
        Dim myCurve1 As ZedGraph.BarItem = myPane.AddBar(criteriaName, myPointList, Color.Blue)


        ' Fill the bars with a color gradient
        myCurve1.Bar.Fill = New ZedGraph.Fill(Color.LimeGreen, Color.White, Color.LimeGreen)

        ' Pane background is a white to light yellow gradient at 45 degrees.
        myPane.Fill = New ZedGraph.Fill(Color.White, Color.LightGoldenrodYellow, 45.0F)

        ' Create bar labels
        ' Note that this must be done every time you make a bar chart as it is Not automatic
        ZedGraph.BarItem.CreateBarLabels(myPane, False, "f0")

        ' Calculate the Axis Scale Ranges
        zdgStats.AxisChange()

        ' Force a redraw
        zdgStats.Invalidate()

        ' True tells the caller a chart with data is showing.
        Return True
    End Function

    ''' <summary>
    ''' Puts a text object with each bar's value beside or inside its bar; the objects are added to
    ''' GraphObjList, which ShowVisits clears before each redraw.
    ''' </summary>
    Private Sub CreateBarLabels(ByVal pane As ZedGraph.GraphPane, ByVal isBarCenter As Boolean, ByVal valueFormat As String)
        ' Bars based on the X axis are vertical, so their values run along Y; otherwise the roles
        ' of the axes swap.
        Dim isVert As Boolean = pane.BarSettings.Base = ZedGraph.BarBase.X
        Dim offset As Single
        If isVert Then
            ' Labels sit 2% of the value axis range past the bar end: with a Y scale from 0 to 50
            ' the offset is 1.
            offset = CSng(pane.YAxis.Scale.Max - pane.YAxis.Scale.Min) * 0.02F
        Else
            offset = CSng(pane.XAxis.Scale.Max - pane.XAxis.Scale.Min) * 0.02F
        End If

        Dim barIndex As Integer = 0
        ' ValueHandler supplies each point's base, low and high values, taking bar stacking into
        ' account.
        Dim valueHandler As New ZedGraph.ValueHandler(pane, True)

        For Each myCurve As ZedGraph.CurveItem In pane.CurveList
            Dim bar As ZedGraph.BarItem = TryCast(myCurve, ZedGraph.BarItem)
            If bar IsNot Nothing Then

                Dim points As ZedGraph.IPointList = myCurve.Points

                For i As Integer = 0 To points.Count - 1
                    Dim baseVal, lowVal, hiVal As Double
                    valueHandler.GetValues(myCurve, i, baseVal, lowVal, hiVal)

                    ' Calculate the pixel location for the bar
                    Dim pt As Single = CSng(valueHandler.BarCenterValue(bar, bar.GetBarWidth(pane), i, baseVal, barIndex))

                    ' Calculate the value associated with the bar
                    ' and format the label string
                    Dim lab As String = (If(isVert, points(i).Y, points(i).X)).ToString(valueFormat)

                    ' Calculate the location for the text
                    Dim location As Double
                    ' Centered labels go halfway between low and high; others go just past the
                    ' high end and are left aligned.
                    If isBarCenter Then
                        location = CSng(hiVal + lowVal) / 2
                    Else
                        location = CSng(hiVal + offset)
                    End If

                    ' Create the text object
                    Dim t As ZedGraph.TextObj
                    If isVert Then
                        t = New ZedGraph.TextObj(lab, pt, location)
                    Else
                        t = New ZedGraph.TextObj(lab, location, pt)
                    End If
                    ' Positions are given in axis scale units, the same units the bar values and
                    ' bar center use.
                    t.Location.CoordinateFrame = ZedGraph.CoordType.AxisXYScale
                    t.FontSpec.Size = 12
                    t.FontSpec.FontColor = Color.Black
                    t.FontSpec.Angle = 0
                    t.Location.AlignH = If(isBarCenter, ZedGraph.AlignH.Center, ZedGraph.AlignH.Left)
                    t.Location.AlignV = ZedGraph.AlignV.Center
                    t.FontSpec.Border.IsVisible = False
                    t.FontSpec.Fill.IsVisible = False
                    ' Labels whose text converts to 0 or less are not added, so empty buckets have
                    ' no label.
                    If CInt(t.Text) > 0 Then
                        pane.GraphObjList.Add(t)
                    End If
                Next
            End If
            ' barIndex counts every curve in the list, bar or not, and is passed to BarCenterValue
            ' for each bar.
            barIndex += 1
        Next
    End Sub
    ''' <summary>
    ''' Compares date parts only, inclusive at both ends; a visit without a login time never counts.
    ''' </summary>
    Private Function IsWithinDateRange(ByVal value As Alnovik.BusinessServices.NullableDate, ByVal fromDate As Date, ByVal toDate As Date) As Boolean
        If value.HasValue = True Then
            Return value.Value.Date >= fromDate.Date AndAlso value.Value.Date <= toDate.Date
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Adds a zero bucket only if the key is new, since SortedList.Add would throw on a repeated
    ''' key such as the same hour on a second day.
    ''' </summary>
    Private Sub InitiateUnit(ByVal list As SortedList(Of String, Integer), ByVal theDate As Date, ByVal calenderUnit As VisitStatistics.ReportCalenderUnit)
        Dim sKey As String = GetUnitKey(theDate, calenderUnit)
        If Not list.ContainsKey(sKey) Then
            list.Add(sKey, 0)
        End If
    End Sub

    ''' <summary>
    ''' Same as InitiateUnit for day buckets; the time of day is dropped from the key.
    ''' </summary>
    Private Sub InitiateUnitPerDay(ByVal list As SortedList(Of Date, Integer), ByVal theDate As Date, ByVal calenderUnit As VisitStatistics.ReportCalenderUnit)
        Dim sKey As Date = GetDayKey(theDate)
        If Not list.ContainsKey(sKey) Then
            list.Add(sKey, 0)
        End If
    End Sub
    ''' <summary>
    ''' Adds one to the visit's bucket, creating it with 1 when the pre-fill loop did not create
    ''' that key.
    ''' </summary>
    Private Sub IncreaseUnitCount(ByVal list As SortedList(Of String, Integer), ByVal theDate As Date, ByVal calenderUnit As VisitStatistics.ReportCalenderUnit)
        Dim sKey As String = GetUnitKey(theDate, calenderUnit)
        If list.ContainsKey(sKey) Then
            list(sKey) += 1
        Else
            list.Add(sKey, 1)
        End If
    End Sub

    ''' <summary>
    ''' Day-bucket version of IncreaseUnitCount; visits at any time on the same date share one key.
    ''' </summary>
    Private Sub IncreaseUnitCountPerDay(ByVal list As SortedList(Of Date, Integer), ByVal theDate As Date, ByVal calenderUnit As VisitStatistics.ReportCalenderUnit)
        Dim sKey As Date = GetDayKey(theDate)
        If list.ContainsKey(sKey) Then
            list(sKey) += 1
        Else
            list.Add(sKey, 1)
        End If
    End Sub

    ''' <summary>
    ''' Day buckets use GetDayKey instead; PerDay falls to Case Else and gets an empty key.
    ''' </summary>
    Private Function GetUnitKey(ByVal theDate As Date, ByVal calenderUnit As VisitStatistics.ReportCalenderUnit) As String
        Select Case calenderUnit
            Case ReportCalenderUnit.PerWeek
                Return GetWeekString(theDate)
            Case ReportCalenderUnit.PerMonth
                Return GetMonthString(theDate)
            Case ReportCalenderUnit.PerHour
                Return GetHourString(theDate)
            Case Else
                Return String.Empty
        End Select

    End Function
    ''' <summary>
    ''' Clears bars and labels and shows the no-data text as the title, then asks the control to
    ''' repaint.
    ''' </summary>
    Private Sub ShowEmptyResult()
        zdgStats.GraphPane.CurveList.Clear()
        zdgStats.GraphPane.GraphObjList.Clear()
        zdgStats.GraphPane.Title.Text = ManagerApplication.Singleton.Resources.Strings.VisitStatisticsUI_NoDataAvalible
        zdgStats.Invalidate()
    End Sub

    ''' <summary>
    ''' Turns a date into the double ZedGraph uses for date values on its axes, via XDate.XLDate.
    ''' </summary>
    Private Function DateToDouble(ByVal year As Integer, ByVal month As Integer, ByVal day As Integer) As Double
        Return New ZedGraph.XDate(year, month, day).XLDate
    End Function
    Private Function DateToDouble(ByVal dt As Date) As Double
        Return New ZedGraph.XDate(dt).XLDate
    End Function

    Private Sub VisitStatistics_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub

    ''' <summary>
    ''' Sunday moves forward one day, so a Sunday maps to the Monday after it, not the one before.
    ''' The time of day is kept.
    ''' </summary>
    Private Function GetMondayOfWeek(ByVal weekDate As Date) As Date
        Select Case weekDate.DayOfWeek
            Case DayOfWeek.Sunday
                weekDate = weekDate.AddDays(1)
            Case DayOfWeek.Monday
            Case DayOfWeek.Tuesday
                weekDate = weekDate.AddDays(-1)
            Case DayOfWeek.Wednesday
                weekDate = weekDate.AddDays(-2)
            Case DayOfWeek.Thursday
                weekDate = weekDate.AddDays(-3)
            Case DayOfWeek.Friday
                weekDate = weekDate.AddDays(-4)
            Case DayOfWeek.Saturday
                weekDate = weekDate.AddDays(-5)
        End Select
        Return weekDate
    End Function


    Private Function GetWeekString(ByVal inDate As Date) As String
        ' Year comes first and the week is padded to two digits, so keys sort by year, then week.
        ' The year is the year the week belongs to, which can differ from inDate's calendar year.
        Dim weekNo As Integer = GetWeekNumber(inDate)
        ' Example: a date late in December whose week number is 1 gets the next year, e.g. "(next
        ' year) 01"; early January in week 52 or 53 gets the previous year.
        Dim weekYear As Integer = inDate.Year
        If inDate.Month = 12 AndAlso weekNo = 1 Then weekYear += 1
        If inDate.Month = 1 AndAlso weekNo >= 52 Then weekYear -= 1
        Return "(" & weekYear.ToString & ") " & weekNo.ToString("00")
    End Function

    ''' <summary>
    ''' The key starts with the year and the zero-padded month, so text order is time order; the
    ''' month name after it uses the current culture.
    ''' </summary>
    Private Function GetMonthString(ByVal inDate As Date) As String
        Return "(" & inDate.Year.ToString & "-" & inDate.Month.ToString("00") & ") " & inDate.ToString("MMM")
    End Function

    ''' <summary>
    ''' Drops the time part so every visit on a date maps to the same key.
    ''' </summary>
    Private Function GetDayKey(ByVal inDate As Date) As Date
        Return New Date(inDate.Year, inDate.Month, inDate.Day)
    End Function
    ''' <summary>
    ''' Two-digit 24-hour text from "00" to "23", which sorts correctly as text; the date itself is
    ''' ignored, so all days share the same 24 keys.
    ''' </summary>
    Private Function GetHourString(ByVal inDate As Date) As String
        Return inDate.ToString("HH")
    End Function

    ''' <summary>
    ''' Week number with Monday as the first day and week 1 being the first week with at least four
    ''' days in the year; the result ranges from 1 to 53.
    ''' </summary>
    Private Function GetWeekNumber(ByVal inDate As Date) As Integer
        Dim bLeapYear As Boolean = False
        Dim iDOY As Integer = inDate.DayOfYear
        ' DayOfWeek gives Sunday as 0; it is changed to 7 below so Monday is 1 and Sunday 7.
        Dim iFirstDoW As Integer = CInt(New Date(inDate.Year, 1, 1).DayOfWeek)
        Dim iLastDoW As Integer = CInt(New Date(inDate.Year, 12, 31).DayOfWeek)

        If iFirstDoW = 0 Then iFirstDoW = 7
        If iLastDoW = 0 Then iLastDoW = 7

        ' iFDV is the number of days from January 1 up to and including the first Sunday: if
        ' January 1 is a Thursday (4), iFDV is 4.
        Dim iFDV As Integer = 8 - iFirstDoW
        Dim iLDV As Integer = 8 - iLastDoW

        ' Set when January 1 or December 31 is a Thursday, the only years in which week 53 is kept
        ' below.
        If iFirstDoW = 4 OrElse iLastDoW = 4 Then bLeapYear = True


        ' In VB "/" divides as floating point, so Ceiling counts the started weeks after the first
        ' partial one. Example: January 1 on a Thursday and day 5 (a Monday) gives Ceiling(1 / 7)
        ' = 1.
        Dim iWeekNumber As Integer = CInt(Math.Ceiling((iDOY - iFDV) / 7))
        Dim iWeekYearNumber As Integer = iWeekNumber

        ' A first partial week of four or more days counts as week 1, so the example above becomes
        ' week 2.
        If iFDV >= 4 Then iWeekYearNumber += 1
        ' Week 53 in a year that has no week 53 belongs to next year's week 1.
        If iWeekYearNumber > 52 AndAlso Not bLeapYear Then iWeekYearNumber = 1
        ' Days before the first Monday of a year that starts Friday to Sunday take the last week
        ' of the previous year. December 31 has a day of year of at least 365, so the inner call
        ' never reaches 0 and recurses only once.
        If iWeekYearNumber = 0 Then iWeekYearNumber = GetWeekNumber(New Date(inDate.Year - 1, 12, 31))


        Return iWeekYearNumber
    End Function

#End Region


End Class
