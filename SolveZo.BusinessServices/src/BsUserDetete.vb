Imports Alnovik.BusinessServices
Imports SolveZo.BusinessObjects
''' <summary>
''' Deletes either a User object together with its role, location and group links, or whatever a
''' string identifies, through the provider's string overload.
''' </summary>
Public Class BsUserDetete
    Inherits BusinessService

    Private _user As User = Nothing
    Private _boString As String = String.Empty
    ''' <summary>
    ''' The constructors set the two flags so that only one delete path runs: the User constructor
    ''' turns on the object path, the string constructor the string path.
    ''' </summary>
    Private _deleteBO As Boolean = True
    Private _deleteBOString As Boolean = False

    Public Sub New(ByVal user As User)
        _user = user
        _deleteBO = True
        _deleteBOString = False
    End Sub
    Public Sub New(ByVal boString As String)
        _boString = boString
        _deleteBO = False
        _deleteBOString = True
    End Sub

    Public ReadOnly Property User() As User
        Get
            Return _user
        End Get
    End Property

    Protected Overrides Sub ExecuteTask(ByVal session As ServiceSession)
        ' Users that are Nothing or have no identity are skipped without error.
        If _deleteBO AndAlso _user IsNot Nothing AndAlso _user.HasIdentity Then
            ' Both Delete overloads receive the whole session, not just its transaction.
            ServiceManager.CurrentProvider.User.Delete(session, _user)
            ' After the user record, the "__user", "__mobile" and "__admin" role entries are
            ' removed, then the location and group links, all run through the same session.
            Dim cmd As BsUserRoleCommandDelete = New BsUserRoleCommandDelete(_user, "__user")
            session.ExecuteService(cmd)

            Dim cmd1 As BsUserRoleCommandDelete = New BsUserRoleCommandDelete(_user, "__mobile")
            session.ExecuteService(cmd1)

            Dim cmd2 As BsUserRoleCommandDelete = New BsUserRoleCommandDelete(_user, "__admin")
            session.ExecuteService(cmd2)

            Dim cmd3 As BsUserLocationDeleteByUser = New BsUserLocationDeleteByUser(_user)
            session.ExecuteService(cmd3)

            Dim cmd_group As BsUserGroupDeleteByUser = New BsUserGroupDeleteByUser(_user)
            session.ExecuteService(cmd_group)

        End If

        If _deleteBOString Then
            ServiceManager.CurrentProvider.User.Delete(session, _boString)
        End If
    End Sub
End Class
