''' <summary>
''' Pairs a row's UniqueGUID with its SyncRowVersion, both unset by default.
''' </summary>
Public Class CloudResult

    Public Property UniqueGUID As Guid

    Public Property SyncRowVersion As Long

End Class
