' Calls the provider's VisitOccasion.CheckOutStaffBulk with the whole session; it needs no inputs
' and keeps no result.
Imports SolveZo.BusinessObjects

Public Class BsOccasionCheckOutStaffBulk
  Inherits Alnovik.BusinessServices.BusinessService

  Public Sub New()
  End Sub

  Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)
    ServiceManager.CurrentProvider.VisitOccasion.CheckOutStaffBulk(session)
  End Sub
End Class
