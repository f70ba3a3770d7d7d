' Fetches the provider's list of locations within the session's transaction into Result, which is
' Nothing before ExecuteTask runs.
Imports Alnovik.BusinessServices
Imports SolveZo.BusinessObjects

Public Class BsLocationGetList
    Inherits BusinessService

    Public Result As Location.List

    Public Sub New()
    End Sub

    Protected Overrides Sub ExecuteTask(ByVal session As ServiceSession)
        Result = ServiceManager.CurrentProvider.Location.GetList(session.Transaction)
    End Sub
End Class
