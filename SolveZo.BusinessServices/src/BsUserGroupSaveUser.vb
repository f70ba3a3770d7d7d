' Rewrites one user's group links from the user side, so the stored links mirror the user's
' AllowedGroupList.
Imports Alnovik.BusinessServices
Imports SolveZo.BusinessObjects

Public Class BsUserGroupSaveUser
    Inherits BusinessService

    Private _user As User

    Public Sub New(ByVal user As User)
        _user = user
    End Sub

    Public ReadOnly Property User() As User
        Get
            Return _user
        End Get
    End Property

    Protected Overrides Sub ExecuteTask(ByVal session As ServiceSession)
        ' All of the user's existing links go first. With three groups in the list, three links
        ' are saved afterwards and none of the old ones remain.
        ServiceManager.CurrentProvider.UserGroup.DeleteByUser(session.Transaction, _user)
        For Each group As Group In _user.AllowedGroupList
            ServiceManager.CurrentProvider.UserGroup.Save(session.Transaction, _user, group)
        Next
    End Sub
End Class
