' Reads the commands allowed to a group for one role-command type into Result, through the
' provider's GetAllowedUserCommandList within the session's transaction. The type string, such as
' "__user" or "__admin" as used by BsGroupRoleCommandSave, is passed through unchanged.
Imports Alnovik.BusinessServices
Imports SolveZo.BusinessObjects

Public Class BsGroupRoleCommandGetAllowedCommandList
    Inherits BusinessService

    Private _group As Group
    Private _roleCommandType As String
    Public Result As AllowedCommandList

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
        Result = ServiceManager.CurrentProvider.GroupRole.GetAllowedUserCommandList(session.Transaction, _group, _roleCommandType)
    End Sub
End Class
