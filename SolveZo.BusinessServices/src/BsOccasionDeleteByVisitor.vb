''' <summary>
''' Asks the visit-occasion provider to delete occasions by visitor ID, passing the whole session
''' rather than only its transaction.
''' </summary>
Public Class BsOccasionDeleteByVisitor
  Inherits Alnovik.BusinessServices.BusinessService

  Private _visitorID As Long

  Public Sub New(ByVal visitorID As Long)
    MyBase.New()
    _visitorID = visitorID

  End Sub

  Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)
    ServiceManager.CurrentProvider.VisitOccasion.DeleteByVisitor(session, _visitorID)

  End Sub

End Class
