''' <summary>
''' Reads the list of local PC names through the session's transaction into Result, which is Nothing
''' until execution.
''' </summary>
Public Class BsLocalSettingsGetPcNameList
  Inherits Alnovik.BusinessServices.BusinessService

  Public Result As List(Of String)

  Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)
    Me.Result = ServiceManager.CurrentProvider.Settings.GetLocalPCnameList(session.Transaction)
  End Sub

End Class
