' Rewrites a user's location links so the stored set matches the user's AllowedLocationList.
Imports Alnovik.BusinessServices
Imports SolveZo.BusinessObjects

Public Class BsUserLocationSaveUser
    Inherits BusinessService

    Private _user As User

    Public Sub New(ByVal user As User)
        _user = user
    End Sub

    Public ReadOnly Property User() As User
        Get
            Return _user
        End Get
    End Property

    Protected Overrides Sub ExecuteTask(ByVal session As ServiceSession)
        ' The delete runs before the loop, so a location dropped from the list loses its link, and
        ' an empty list leaves the user with none.
        ServiceManager.CurrentProvider.UserLocation.DeleteByUser(session.Transaction, _user)

        For Each location As Location In _user.AllowedLocationList
            ServiceManager.CurrentProvider.UserLocation.Save(session.Transaction, _user, location)
        Next
    End Sub
End Class
