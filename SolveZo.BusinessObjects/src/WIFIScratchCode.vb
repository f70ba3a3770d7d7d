''' <summary>
''' Holds one scratch code's key, use time, active flag, date to use and visit occasion.
''' </summary>
Public Class WIFIScratchCode
    Public Id As Int64
    Public [Key] As String = String.Empty
    Public UsedTime As DateTime
    Public IsActive As Boolean = False
    Public DateToUse As DateTime
    Public Occasion As New VisitOccasion()
End Class

Public Class WIFIScratchCodeList
    Inherits List(Of WIFIScratchCode)

End Class
