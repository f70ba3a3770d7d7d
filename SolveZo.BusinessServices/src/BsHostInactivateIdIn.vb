''' <summary>
''' Passes the host ID string unchanged, together with the whole session, to the provider's
''' Host.InactivateIdIn.
''' </summary>
Public Class BsHostInactivateIdIn
  Inherits Alnovik.BusinessServices.BusinessService

  Private _hostID As String

  Public Sub New(ByVal hostID As String)
    Me._hostID = hostID
  End Sub


  Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)
    ServiceManager.CurrentProvider.Host.InactivateIdIn(session, _hostID)

  End Sub
End Class
