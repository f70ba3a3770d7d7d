' Rewrites a group's user links. Existing links for the group are deleted, then one link is saved
' per user in its AllowedUserList.
Imports Alnovik.BusinessServices
Imports SolveZo.BusinessObjects

Public Class BsUserGroupSaveGroup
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
        ' Deleting first makes the stored links match the list, and an empty list leaves the group
        ' with no users.
        servicemanager.CurrentProvider.UserGroup.DeleteByGroup(session.Transaction, _group)
        For Each user As User In _group.AllowedUserList
            ServiceManager.CurrentProvider.UserGroup.Save(session.Transaction, user, _group)
        Next
    End Sub
End Class
