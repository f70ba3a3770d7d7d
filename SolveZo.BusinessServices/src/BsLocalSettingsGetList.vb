''' <summary>
''' Reads the local settings records through the session's transaction into Result, which is Nothing
''' until execution.
''' </summary>
Public Class BsLocalSettingsGetList
  Inherits Alnovik.BusinessServices.BusinessService

  Public Result As List(Of BusinessObjects.SolveZoLocalSettings)

  Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)
    Me.Result = ServiceManager.CurrentProvider.Settings.GetLocalList(session.Transaction)
  End Sub

End Class
