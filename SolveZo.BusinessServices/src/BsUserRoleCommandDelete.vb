' Deletes a user's stored commands of one role-command type, passing the user and type string to
' the provider with the session's transaction. BsUserRoleCommandSave performs the same delete
' before writing.
Imports Alnovik.BusinessServices
Imports SolveZo.BusinessObjects

Public Class BsUserRoleCommandDelete
    Inherits BusinessService

    Private _user As User
    Private _roleCommandType As String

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
        ServiceManager.CurrentProvider.UserRole.Delete(session.Transaction, _user, _roleCommandType)
    End Sub
End Class
