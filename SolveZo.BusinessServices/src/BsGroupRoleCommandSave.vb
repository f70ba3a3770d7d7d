' Replaces a group's stored commands of one role-command type. The rows of that type are deleted,
' then the matching list on the group is saved back one command at a time. "__user" reads
' AllowedUserCommandList and "__admin" reads AllowedAdminCommandList.
Imports Alnovik.BusinessServices
Imports SolveZo.BusinessObjects

Public Class BsGroupRoleCommandSave
    Inherits BusinessService

    Private _group As Group
    Private _roleCommandType As String

    Public Sub New(ByVal group As Group, ByVal roleCommandType As String)
        _group = group
        _roleCommandType = roleCommandType
    End Sub

    Public ReadOnly Property Group() As Group
        Get
            Return _group
        End Get
    End Property

    Protected Overrides Sub ExecuteTask(ByVal session As ServiceSession)
        ServiceManager.CurrentProvider.GroupRole.Delete(session.Transaction, _group, _roleCommandType)

        ' A type string matching neither case leaves only the delete in effect, so that type ends
        ' with no saved commands for the group.
        Select Case _roleCommandType
            Case "__user"
                For Each allowedCommand As String In _group.AllowedUserCommandList
                    ServiceManager.CurrentProvider.GroupRole.Save(session.Transaction, _group, allowedCommand, _roleCommandType)
                Next
            Case "__admin"
                For Each allowedCommand As String In _group.AllowedAdminCommandList
                    ServiceManager.CurrentProvider.GroupRole.Save(session.Transaction, _group, allowedCommand, _roleCommandType)
                Next
        End Select
    End Sub
End Class
