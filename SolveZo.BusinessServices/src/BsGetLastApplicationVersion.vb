''' <summary>
''' Reads the last recorded application version number through the session's transaction into
''' Result. Result is 0 before execution.
''' </summary>
Public Class BsGetLastApplicationVersion
  Inherits Alnovik.BusinessServices.BusinessService

  Public Result As Integer

  Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)
    Me.Result = ServiceManager.CurrentProvider.Settings.GetLastApplicationVersion(session.Transaction)
  End Sub

End Class
