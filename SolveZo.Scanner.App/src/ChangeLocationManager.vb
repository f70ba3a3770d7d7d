Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices

''' <summary>
''' Moves an open visit to the location that the local settings give for location change at the
''' kiosk, and saves it, which adds a location history row.
''' </summary>
Public Class ChangeLocationManager
    Private _localSettings As SolveZoLocalSettings

    Public Sub New(ByVal localSettings As SolveZoLocalSettings)
        _localSettings = localSettings
    End Sub

    Public Sub ChangeLocation(ByVal vo As VisitOccasion, ByVal isStaff As Boolean)
        Dim getLocation As New BsLocationGet(_localSettings.ChangeLocationAtKioskSetting.LocationId)
        getLocation.Execute()
        If getLocation.Result IsNot Nothing Then
            vo.Location = getLocation.Result
        End If

        ' The sub-location name stands as the source name, so it is shown beside the location.
        vo.CheckInSource.Create(VisitOccasion.SourceType.Scanner, _localSettings.ChangeLocationAtKioskSetting.SubLocationName)
        vo.LoginTime.Value = vo.CheckInSource.ActionTime.Value

        Dim save As New BsOccasionSave(vo, isStaff)
        save.Execute()
    End Sub
End Class
