''' <summary>
''' Pairs a location id with a sub-location name, which default to 0 and empty.
''' </summary>
Public Class ChangeLocationSetting
    Public LocationId As Long = 0
    Public SubLocationName As String = String.Empty
End Class
