' Saves a group, then rewrites what hangs off it through child services on the same session: the
' "__user" and "__admin" command lists, the location links and the user links. Each child first
' deletes the group's existing rows of its kind, then writes the lists held on the group object.
Imports Alnovik.BusinessServices
Imports SolveZo.BusinessObjects

Public Class BsGroupSave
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
        ServiceManager.CurrentProvider.Group.Save(session.Transaction, _group)
        Dim bs1 As New BsGroupRoleCommandSave(_group, "__user")
        session.ExecuteService(bs1)

        Dim bs2 As New BsGroupRoleCommandSave(_group, "__admin")
        session.ExecuteService(bs2)

        Dim bs3 As New BsGroupLoactionSaveGroup(_group)
        session.ExecuteService(bs3)

        Dim bs4 As New BsUserGroupSaveGroup(_group)
        session.ExecuteService(bs4)
    End Sub
End Class
