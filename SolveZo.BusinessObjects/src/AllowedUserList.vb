' A list of users whose IsUserAllowed check compares ID.Number against each entry and stops at the
' first match, so it returns False for an empty list.
Imports System.Collections.Generic
Public Class AllowedUserList : Inherits List(Of User)
    Sub New()
        MyBase.New()
    End Sub
    Public Function IsUserAllowed(ByVal mUser As User) As Boolean
        For Each allowedUser As User In Me
            If allowedUser.ID.Number = mUser.ID.Number Then
                Return True
            End If
        Next
        Return False
    End Function
End Class
