' Fetches the provider's group list within the session's transaction into Result, which stays
' Nothing until execution.
Imports Alnovik.BusinessServices
Imports SolveZo.BusinessObjects

Public Class BsGroupGetList
    Inherits BusinessService

    Public Result As Group.List

    Public Sub New()
    End Sub

    Protected Overrides Sub ExecuteTask(ByVal session As ServiceSession)
        Result = ServiceManager.CurrentProvider.Group.GetList(session.Transaction)
    End Sub
End Class
