''' <summary>
''' Groups integer fields giving visit, Wi-Fi, staff and temporary-logout counts, together with an
''' application build number and a sync status value.
''' </summary>
Public Class VisitStatusCounts
    Public ActiveVisitCount As Integer
    Public TodaysVisitCount As Integer
    Public PrebookVisitCount As Integer
    Public WifiCount As Integer
    Public StaffLoggedInCount As Integer
    Public TempLogoutCount As Integer
    Public OldVisitCount As Integer
    Public ApplicationBuildNo As Integer
    Public SyncStatus As Integer

End Class
