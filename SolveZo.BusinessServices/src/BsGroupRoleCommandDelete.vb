' Deletes a group's stored commands of one role-command type, passing the group and type string to
' the provider with the session's transaction. BsGroupDelete calls it for "__user", "__mobile" and
' "__admin".
Imports Alnovik.BusinessServices
Imports SolveZo.BusinessObjects

Public Class BsGroupRoleCommandDelete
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
    End Sub
End Class
