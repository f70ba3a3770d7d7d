' Declares visit status counting, cloud sync status and several cleanup operations, all of which
' take a ServiceSession. GetVisitStatusCountOptions carries the filters for the count, and its
' PrebookScope is a Short whose meaningful values are named by the nested enum.
Imports SolveZo.BusinessObjects
Imports Alnovik.BusinessServices

Partial Public Interface IVisitOccasionServices
    Function GetVisitStatusCount(ByVal session As ServiceSession, ByVal options As GetVisitStatusCountOptions) As VisitStatusCounts
    Function GetCloudSyncStatus(ByVal session As ServiceSession) As Integer
    Sub VisitorHistoryDelete(ByVal session As ServiceSession)
    ''' <summary>
    ''' Takes both a day count and an hour count for the age of the prebookings to delete.
    ''' </summary>
    Sub DeleteOlderPrebooked(ByVal session As ServiceSession, ByVal olderPrebookedDays As Integer, ByVal olderPrebookedHours As Integer)
    Sub NextDayAutoLoggedOut(ByVal session As ServiceSession)
    Function GetTodayTempVisitOccasion(ByVal session As ServiceSession, ByVal hostid As Long, ByVal prebookdate As Date, ByVal mettingname As String) As Long
    ''' <summary>
    ''' Takes the same host, prebook date and meeting name as GetTodayTempVisitOccasion, which
    ''' returns a Long for that combination.
    ''' </summary>
    Sub SaveTempVisitOccasion(ByVal session As ServiceSession, ByVal hostid As Long, ByVal prebookdate As Date, ByVal mettingname As String)

    ''' <summary>
    ''' None of the fields has an initializer, so a new instance has LocationID 0, every flag False
    ''' and PrebookScope 0, which is PrebookQueryScopeValue.All.
    ''' </summary>
    Class GetVisitStatusCountOptions
        Public LocationID As Long
        Public ManualLogout As Boolean
        Public IsViewTodaysPrebooked As Boolean
        ''' <summary>
        ''' Held as a Short rather than the enum, so any Short can be stored. For example,
        ''' CShort(PrebookQueryScopeValue.OnlyValidated) stores 1.
        ''' </summary>
        Public PrebookScope As Short
        Public UseWifiDayCode As Boolean
        Public IsViewPrebookedVisit As Boolean
        Public IsViewPreRegisteredVisit As Boolean

        ''' <summary>
        ''' The values PrebookScope takes: every prebooking counted, or only validated ones.
        ''' </summary>
        Enum PrebookQueryScopeValue As Short
            All = 0
            OnlyValidated = 1
        End Enum
    End Class
End Interface
