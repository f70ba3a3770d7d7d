''' <summary>
''' Asks the visit-occasion provider to delete occasions by location ID, passing the whole session
''' rather than only its transaction.
''' </summary>
Public Class BsOccassionDeleteByLocation
  Inherits Alnovik.BusinessServices.BusinessService

  Private _locationID As Long

  Public Sub New(ByVal locationID As Long)
    MyBase.New()
    _locationID = locationID

  End Sub

  Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)
    ServiceManager.CurrentProvider.VisitOccasion.DeleteByLocation(session, _locationID)

  End Sub

End Class
