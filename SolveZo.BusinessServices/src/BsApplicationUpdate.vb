''' <summary>
''' Writes BuildNo as the application version through the session's transaction. Set BuildNo before
''' execution, or 0 is written.
''' </summary>
Public Class BsApplicationUpdate
  Inherits Alnovik.BusinessServices.BusinessService

  Public BuildNo As Integer = 0
  Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)
    ServiceManager.CurrentProvider.Settings.UpdateApplicationVersion(session.Transaction, BuildNo)
  End Sub

End Class
