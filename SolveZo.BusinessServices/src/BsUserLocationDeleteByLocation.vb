' Removes the user-location links for one location within the session's transaction.
' BsLocationDelete runs it after the occasion delete and before the group-link delete.
Imports Alnovik.BusinessServices
Imports SolveZo.BusinessObjects

Public Class BsUserLocationDeleteByLocation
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
    End Sub
End Class
