''' <summary>
''' Asks the visit-occasion provider to update occasions for the given location ID, passing the
''' whole session.
''' </summary>
Public Class BsOccasionUpdateLocation
  Inherits Alnovik.BusinessServices.BusinessService

  Private _locationID As Long

  Public Sub New(ByVal locationID As Long)
    MyBase.New()
    _locationID = locationID

  End Sub

  Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)
    ServiceManager.CurrentProvider.VisitOccasion.UpdateLocation(session, _locationID)

  End Sub

End Class
