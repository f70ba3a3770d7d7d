' Removes the user-location links for one user within the session's transaction.
' BsUserLocationSaveUser makes the same provider call before re-saving.
Imports Alnovik.BusinessServices
Imports SolveZo.BusinessObjects

Public Class BsUserLocationDeleteByUser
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
        ServiceManager.CurrentProvider.UserLocation.DeleteByUser(session.Transaction, _user)
    End Sub
End Class
