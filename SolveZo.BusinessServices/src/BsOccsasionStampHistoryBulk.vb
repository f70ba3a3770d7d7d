''' <summary>
''' Passes one occasion string and the whole session to the provider's StampHistoryBulk, which
''' stamps history for several occasions in one call.
''' </summary>
Public Class BsOccsasionStampHistoryBulk
  Inherits Alnovik.BusinessServices.BusinessService

  Dim _ocString As String = String.Empty

  Public Sub New(ByVal OcString As String)
    MyBase.New()
    _ocString = OcString

  End Sub

  Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)
    ServiceManager.CurrentProvider.VisitOccasion.StampHistoryBulk(session, _ocString)

  End Sub

End Class
