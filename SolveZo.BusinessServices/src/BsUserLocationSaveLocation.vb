' Rewrites a location's user links so the stored set matches its AllowedUserList, and an empty
' list leaves none.
Imports Alnovik.BusinessServices
Imports SolveZo.BusinessObjects

Public Class BsUserLocationSaveLocation
    Inherits BusinessService

    Private _location As Location

    Public Sub New(ByVal location As Location)
        _location = location
    End Sub

    Public ReadOnly Property Location() As Location
        Get
            Return _location
        End Get
    End Property

    Protected Overrides Sub ExecuteTask(ByVal session As ServiceSession)
        ServiceManager.CurrentProvider.UserLocation.DeleteByLocation(session.Transaction, _location)
        For Each user As User In _location.AllowedUserList
            ' The Location property passed here returns the same _location the loop reads, so
            ' every saved link points at this location.
            ServiceManager.CurrentProvider.UserLocation.Save(session.Transaction, user, Location)
        Next
    End Sub

End Class
