' Reads an integer cloud sync status from the provider's VisitOccasion services into syncStatus
' when executed.
Imports SolveZo.BusinessObjects

Public Class BsCloudSyncStatus
  Inherits Alnovik.BusinessServices.BusinessService

  Public syncStatus As Integer
  Protected Overrides Sub ExecuteTask(session As Alnovik.BusinessServices.ServiceSession)

      syncStatus = ServiceManager.CurrentProvider.VisitOccasion.GetCloudSyncStatus(session)

  End Sub
End Class
