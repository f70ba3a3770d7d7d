' Reads the users linked to a group as an AllowedUserList within the session's transaction. It
' reads back the links written by BsUserGroupSaveGroup, and Result holds nothing before
' ExecuteTask runs.
Imports Alnovik.BusinessServices
Imports SolveZo.BusinessObjects

Public Class BsUserGroupGetAllowedUserList
    Inherits BusinessService

    Private _group As Group

    Public Result As AllowedUserList

    Public Sub New(ByVal group As Group)
        _group = group
    End Sub

    Public ReadOnly Property Group() As Group
        Get
            Return _group
        End Get
    End Property

    Protected Overrides Sub ExecuteTask(ByVal session As ServiceSession)
        Result = servicemanager.CurrentProvider.UserGroup.GetAllowedUserList(session.Transaction, _group)
    End Sub
End Class
