''' <summary>
''' Holds one history entry's own ID, the visit it belongs to, and that visit's login, logout and
''' valid-to times, plus a typed list of such entries.
''' </summary>
Public Class VisitOccasionHistoryKey
    Public Id As Long
    Public VisitOccasionId As Long
    Public LoginTime As New Alnovik.BusinessServices.NullableDate
    Public LogoutTime As New Alnovik.BusinessServices.NullableDate
    Public ValidToTime As New Alnovik.BusinessServices.NullableDate
End Class

Public Class VisitOccasionHistoryKeyList : Inherits System.Collections.Generic.List(Of VisitOccasionHistoryKey)

End Class
