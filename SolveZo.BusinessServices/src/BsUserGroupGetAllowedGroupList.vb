' Reads the groups linked to a user as an AllowedGroupList, using the session's transaction. It
' reads back the links BsUserGroupSaveUser writes, and Result is Nothing until execution.
Imports Alnovik.BusinessServices
Imports SolveZo.BusinessObjects

Public Class BsUserGroupGetAllowedGroupList
    Inherits BusinessService

    Private _user As User

    Public Result As AllowedGroupList

    Public Sub New(ByVal user As User)
        _user = user
    End Sub

    Public ReadOnly Property User() As User
        Get
            Return _user
        End Get
    End Property

    Protected Overrides Sub ExecuteTask(ByVal session As ServiceSession)
        Result = ServiceManager.CurrentProvider.UserGroup.GetAllowedGroupList(session.Transaction, _user)
    End Sub
End Class
