' Loads one group by its numeric ID through the provider, using the session's transaction, and
' leaves it in Result.
Imports Alnovik.BusinessServices
Imports SolveZo.BusinessObjects

Public Class BsGroupGet
    Inherits BusinessService

    Private _ID As Long

    Public Result As Group

    Public Sub New(ByVal groupID As Long)
        _ID = groupID
    End Sub

    Protected Overrides Sub ExecuteTask(ByVal session As ServiceSession)
        Result = ServiceManager.CurrentProvider.Group.Get(session.Transaction, _ID)
    End Sub
End Class
