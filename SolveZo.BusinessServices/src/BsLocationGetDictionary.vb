' Fetches the provider's Location.Dictionary within the session's transaction into Result, which
' stays Nothing until execution.
Imports Alnovik.BusinessServices
Imports SolveZo.BusinessObjects

Public Class BsLocationGetDictionary
    Inherits BusinessService

    Public Result As Location.Dictionary

    Public Sub New()
    End Sub

    Protected Overrides Sub ExecuteTask(ByVal session As ServiceSession)
        Result = ServiceManager.CurrentProvider.Location.GetDictionary(session.Transaction)
    End Sub
End Class
