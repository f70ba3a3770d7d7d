''' <summary>
''' Asks the visit-occasion provider to delete occasions by host ID, passing the whole session
''' rather than only its transaction.
''' </summary>
Public Class BsOccasionDeleteByHost
  Inherits Alnovik.BusinessServices.BusinessService

  Private _hostID As Long

  Public Sub New(ByVal hostID As Long)
    MyBase.New()
    _hostID = hostID

  End Sub

  Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)
    ServiceManager.CurrentProvider.VisitOccasion.DeleteByHost(session, _hostID)

  End Sub

End Class
