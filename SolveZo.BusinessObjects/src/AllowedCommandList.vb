' Holds command strings and reports whether a given string equals any of them; an empty list
' allows no command.
Imports System.Collections.Generic

Public Class AllowedCommandList : Inherits List(Of String)


    Public Function IsCommandAllowed(ByVal cmd As String) As Boolean
        For Each ss As String In Me
            If ss = cmd Then
                Return True
            End If

        Next
        Return False
    End Function
End Class
