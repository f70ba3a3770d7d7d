''' <summary>
''' Passes the host ID string, as given, with the whole session to the provider's Host.ActivateIdIn.
''' </summary>
Public Class BsHostActivateIdIn
  Inherits Alnovik.BusinessServices.BusinessService

  Private _hostID As String

  Public Sub New(ByVal hostID As String)
    Me._hostID = hostID
  End Sub

  Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)
    ServiceManager.CurrentProvider.Host.ActivateIdIn(session, _hostID)

  End Sub
End Class
