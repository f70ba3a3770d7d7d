' A list of locations that reports whether a location is allowed by matching its ID.Number against
' each entry in turn, so two separate objects with equal numbers count as the same location.
Imports System.Collections.Generic
Public Class AllowedLocationList : Inherits System.Collections.Generic.List(Of Location)
    Sub New()
        MyBase.New()
    End Sub
    Public Function IsLocationAllowed(ByVal mLocation As Location) As Boolean
        For Each allowedLocation As Location In Me
            If allowedLocation.ID.Number = mLocation.ID.Number Then
                Return True
            End If
        Next
        Return False
    End Function
End Class
