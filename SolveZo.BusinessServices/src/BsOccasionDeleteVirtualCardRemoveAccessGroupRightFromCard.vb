' Passes the string given to the constructor, unchanged, with the whole session to the provider's
' VisitOccasion.DeleteVirtualCardRemoveAccessGroupRightFromCard; nothing is returned.
Imports SolveZo.BusinessObjects
Public Class BsOccasionDeleteVirtualCardRemoveAccessGroupRightFromCard
  Inherits Alnovik.BusinessServices.BusinessService

  Private _void As String

  Public Sub New(ByVal void As String)
    Me._void = void
  End Sub

  Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)
    ServiceManager.CurrentProvider.VisitOccasion.DeleteVirtualCardRemoveAccessGroupRightFromCard(session, _void)

  End Sub

End Class
