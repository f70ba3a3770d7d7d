' Passes the host ID string, unchanged, with the whole session to the provider's
' VisitOccasion.DeleteByHostIdIn; nothing is returned.
Imports SolveZo.BusinessObjects
Public Class BsOccasionDeleteByHostIdIn
  Inherits Alnovik.BusinessServices.BusinessService

  Private _hostID As String

  Public Sub New(ByVal hostID As String)
    Me._hostID = hostID
  End Sub

  Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)
    ServiceManager.CurrentProvider.VisitOccasion.DeleteByHostIdIn(session, _hostID)

  End Sub

End Class
