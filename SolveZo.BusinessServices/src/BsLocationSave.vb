' Saves a single location through the provider with the session's transaction. Unlike BsGroupSave,
' it runs no child services, so links to users and groups are not written here.
Imports Alnovik.BusinessServices
Imports SolveZo.BusinessObjects

Public Class BsLocationSave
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
        ServiceManager.CurrentProvider.Location.Save(session.Transaction, _location)
    End Sub
End Class
