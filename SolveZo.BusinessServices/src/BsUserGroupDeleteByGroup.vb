' Removes the user-group links for one group within the session's transaction. BsGroupDelete runs
' it last, after the role commands and location links.
Imports Alnovik.BusinessServices
Imports SolveZo.BusinessObjects

Public Class BsUserGroupDeleteByGroup
    Inherits BusinessService

    Private _group As Group

    Public Sub New(ByVal group As Group)
        _group = group
    End Sub

    Public ReadOnly Property Group() As Group
        Get
            Return _group
        End Get
    End Property

    Protected Overrides Sub ExecuteTask(ByVal session As ServiceSession)
        servicemanager.CurrentProvider.UserGroup.DeleteByGroup(session.Transaction, _group)
    End Sub
End Class
