Imports SolveZo.BusinessObjects

Partial Public Class KioskLocation

    ''' <summary>
    ''' Shows the visitor screen settings of one location; GetKioskLocationSettings returns them
    ''' with the changes made.
    ''' </summary>
    Public Sub Init(ByVal locationVisitorScreenSettings As LocationVisitorScreenSettings)
        _locationVisitorScreenSettings = locationVisitorScreenSettings
        Dock = DockStyle.Fill
        ShowSettings()
    End Sub

End Class
