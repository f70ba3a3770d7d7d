' Saves host files by passing the whole Host to the provider's HostFile.Save inside the session's
' transaction; the Host property returns that same instance.
Imports SolveZo.BusinessObjects

Public Class BsHostFileSave
  Inherits Alnovik.BusinessServices.BusinessService

  Private _host As Host

  Public Sub New(ByVal host As Host)
    Me._host = host
  End Sub

  Public ReadOnly Property Host() As Host
    Get
      Return Me._host
    End Get
  End Property

  Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)
    ServiceManager.CurrentProvider.HostFile.Save(session.Transaction, Me._host)
  End Sub


End Class
