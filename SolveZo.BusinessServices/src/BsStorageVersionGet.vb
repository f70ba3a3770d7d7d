''' <summary>
''' Reads the storage version through the session's transaction into Version, which is 0 before
''' execution.
''' </summary>
Public Class BsStorageVersionGet
  Inherits Alnovik.BusinessServices.BusinessService

  Public Version As Integer = 0

  Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)
    Me.Version = ServiceManager.CurrentProvider.Settings.GetStorageVersion(session.Transaction)
  End Sub

End Class
