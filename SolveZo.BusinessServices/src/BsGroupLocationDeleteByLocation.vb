' Removes the group-location links for one location within the session's transaction.
' BsLocationDelete runs it before the location itself is deleted, and BsGroupLocationSaveLocation
' makes the same provider call before re-saving.
Imports Alnovik.BusinessServices
Imports SolveZo.BusinessObjects

Public Class BsGroupLocationDeleteByLocation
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
        ServiceManager.CurrentProvider.GroupLocation.DeleteByLocation(session.Transaction, _location)
    End Sub
End Class
