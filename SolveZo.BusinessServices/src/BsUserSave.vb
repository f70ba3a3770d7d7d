Imports Alnovik.BusinessServices
Imports Solvezo.BusinessObjects
''' <summary>
''' Saves one or more users and, unless a password reset was requested, rewrites each user's role,
''' location and group links right after saving that user.
''' </summary>
Public Class BsUserSave
    Inherits BusinessService

    Private _userList As User.List
    ''' <summary>
    ''' Only the single-user constructor sets this; the list constructor leaves it False, so list
    ''' saves always rewrite the links.
    ''' </summary>
    Private _resetPassword As Boolean = False
    Public Sub New(ByVal user As User, Optional ByVal resetPassword As Boolean = False)
        _userList = New User.List()
        _userList.Add(user)
        _resetPassword = resetPassword
    End Sub
    Public Sub New(ByVal userList As User.List)
        _userList = userList
    End Sub

    Public ReadOnly Property UserList() As User.List
        Get
            Return Me._userList
        End Get
    End Property

    Protected Overrides Sub ExecuteTask(ByVal session As ServiceSession)
        ' Users are saved and linked one at a time in the same session; the "__user", "__mobile"
        ' and "__admin" role saves match the role deletes in BsUserDetete.
        For Each user As User In Me._userList
            ServiceManager.CurrentProvider.User.Save(session.Transaction, user)
            ' With resetPassword True only the user record is saved, and its role, location and
            ' group links are left untouched.
            If Not _resetPassword Then
                Dim cmd As BsUserRoleCommandSave = New BsUserRoleCommandSave(user, "__user")
                session.ExecuteService(cmd)

                Dim cmd1 As BsUserRoleCommandSave = New BsUserRoleCommandSave(user, "__mobile")
                session.ExecuteService(cmd1)

                Dim cmd2 As BsUserRoleCommandSave = New BsUserRoleCommandSave(user, "__admin")
                session.ExecuteService(cmd2)

                Dim cmd3 As BsUserLocationSaveUser = New BsUserLocationSaveUser(user)
                session.ExecuteService(cmd3)

                Dim cmd_group As BsUserGroupSaveUser = New BsUserGroupSaveUser(user)
                session.ExecuteService(cmd_group)

            End If
        Next
    End Sub
End Class
