' A list of groups that answers membership by comparing each group's ID.Number rather than object
' identity, checking entries one by one in order.
Imports System.Collections.Generic
Public Class AllowedGroupList : Inherits List(Of Group)
    Sub New()
        MyBase.New()
    End Sub
    Public Function IsGroupAllowed(ByVal mGroup As Group) As Boolean
        For Each group As Group In Me
            If group.ID.Number = mGroup.ID.Number Then
                Return True
            End If
        Next
        Return False
    End Function
End Class
