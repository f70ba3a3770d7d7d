' Removes the group-location links for one group within the session's transaction. BsGroupDelete
' runs it after the group's three role-command deletes.
Imports Alnovik.BusinessServices
Imports SolveZo.BusinessObjects

Public Class BsGroupLocationDeleteByGroup
    Inherits BusinessService

    Private _group As Group

    Public Sub New(ByVal group As Group)
        _group = group
    End Sub

    Public ReadOnly Property Group() As Group
        Get
            Return _group
        End Get
    End Property

    Protected Overrides Sub ExecuteTask(ByVal session As ServiceSession)
        ServiceManager.CurrentProvider.GroupLocation.DeleteByGroup(session.Transaction, _group)
    End Sub
End Class
