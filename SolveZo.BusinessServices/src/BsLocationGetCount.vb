' Asks the provider for the number of locations within the session's transaction. Result reads 0
' until ExecuteTask runs.
Imports Alnovik.BusinessServices

Public Class BsLocationGetCount
    Inherits BusinessService

    Public Result As Integer = 0

    Public Sub New()
    End Sub

    Protected Overrides Sub ExecuteTask(ByVal session As ServiceSession)
        Result = ServiceManager.CurrentProvider.Location.GetCount(session.Transaction)
    End Sub
End Class
