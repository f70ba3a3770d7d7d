' Replaces a user's stored commands of one role-command type. The rows of that type are deleted,
' then the user's matching list is saved one command at a time. Three types are handled, "__user",
' "__mobile" and "__admin", and each reads its own list from the user.
Imports Alnovik.BusinessServices
Imports SolveZo.BusinessObjects

Public Class BsUserRoleCommandSave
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

        ' A type matching none of the cases leaves only the delete in effect.
        Select Case _roleCommandType
            Case "__user"
                ' A Nothing list is skipped, so the user simply ends with no "__user" commands
                ' after the delete.
                If Not _user.AllowedUserCommandList Is Nothing Then
                    For Each allowedCommand As String In _user.AllowedUserCommandList
                        ServiceManager.CurrentProvider.UserRole.Save(session.Transaction, _user, allowedCommand, _roleCommandType)
                    Next
                End If
            Case "__mobile"
                ' This loop has no Nothing check, so AllowedMobileCommandList must be set before a
                ' "__mobile" save.
                For Each allowedCommand As String In _user.AllowedMobileCommandList
                    ServiceManager.CurrentProvider.UserRole.Save(session.Transaction, _user, allowedCommand, _roleCommandType)
                Next
            Case "__admin"
                If Not _user.AllowedAdminCommandList Is Nothing Then
                    For Each allowedCommand As String In _user.AllowedAdminCommandList
                        ServiceManager.CurrentProvider.UserRole.Save(session.Transaction, _user, allowedCommand, _roleCommandType)
                    Next
                End If
        End Select
    End Sub
End Class
