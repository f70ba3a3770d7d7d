''' <summary>
''' Deletes one host, fixed at construction, by passing the whole session rather than only its
''' transaction to the host provider. The Host property still returns that same object afterwards.
''' </summary>
Public Class BsHostDelete
  Inherits Alnovik.BusinessServices.BusinessService

  Private _host As BusinessObjects.Host
  Public ReadOnly Property Host As BusinessObjects.Host
    Get
      Return _host
    End Get
  End Property

  Public Sub New(ByVal host As BusinessObjects.Host)
    MyBase.New()
    _host = host

  End Sub

  Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)
    ServiceManager.CurrentProvider.Host.Delete(session, _host)
  End Sub

End Class
