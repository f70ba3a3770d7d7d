' Saves a group together with its allowed-user list in one service call: the constructor stores
' both, and ExecuteTask passes them with the session's transaction to the current provider's
' Group.SaveAll.
Imports SolveZo.BusinessObjects

Public Class BsGroupSaveAll
    Inherits Alnovik.BusinessServices.BusinessService

    Private _alloweduser As AllowedUserList
    Private _group As Group

    ' change access level to private if you use this class as inner class
    Public Sub New(ByVal group As Group, ByVal AllowedUser As AllowedUserList)
        MyBase.New()
        _group = group
        _alloweduser = AllowedUser
    End Sub

    Public ReadOnly Property Group() As Group
        Get
            Return _group
        End Get
    End Property

    Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)
        ServiceManager.CurrentProvider.Group.SaveAll(session.Transaction, _group, _alloweduser)
    End Sub
End Class
