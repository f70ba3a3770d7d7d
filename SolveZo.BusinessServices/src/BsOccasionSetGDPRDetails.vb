' Sends the given visit occasion with the whole session to the provider's
' VisitOccasion.SetGDPRInfo; nothing is returned.
Imports SolveZo.BusinessObjects

Public Class BsOccasionSetGDPRDetails
  Inherits Alnovik.BusinessServices.BusinessService
  Private _vo As VisitOccasion

  Public Sub New(ByVal visitorOccassion As VisitOccasion)
    Me._vo = visitorOccassion
  End Sub

  Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)
    ServiceManager.CurrentProvider.VisitOccasion.SetGDPRInfo(session, Me._vo)

  End Sub
End Class
