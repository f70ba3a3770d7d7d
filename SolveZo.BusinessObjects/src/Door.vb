''' <summary>
''' Holds a door's name, which ToString returns for display, and defines a typed List of doors.
''' </summary>
Public Class Door
    ' Member Variables
    Public DoorName As String = String.Empty

    Public Overrides Function ToString() As String
        Return DoorName
    End Function

#Region "Nested Classes"
    Public Class List : Inherits List(Of Door) : End Class
#End Region
End Class
