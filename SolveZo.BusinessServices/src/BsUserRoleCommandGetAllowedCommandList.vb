' Reads the commands allowed to a user for one role-command type into Result through the provider,
' within the session's transaction. The type string, such as "__user", "__mobile" or "__admin" as
' used by BsUserRoleCommandSave, is passed through unchanged.
Imports Alnovik.BusinessServices
Imports SolveZo.BusinessObjects

Public Class BsUserRoleCommandGetAllowedCommandList
    Inherits BusinessService

    Private _user As User
    Private _roleCommandType As String
    Public Result As AllowedCommandList

    Public Sub New(ByVal user As User, ByVal roleCommandType As String)
        _user = user
        _roleCommandType = roleCommandType
    End Sub

    Public ReadOnly Property User() As User
        Get
            Return _user
        End Get
    End Property

    Protected Overrides Sub ExecuteTask(ByVal session As ServiceSession)
        Result = ServiceManager.CurrentProvider.UserRole.GetAllowedCommandList(session.Transaction, _user, _roleCommandType)
    End Sub
End Class
