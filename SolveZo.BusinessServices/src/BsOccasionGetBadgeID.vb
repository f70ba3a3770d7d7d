''' <summary>
''' Fetches the badge ID for one visit occasion through the provider, using the whole session;
''' Result holds an empty string until Execute runs.
''' </summary>
Public Class BsOccasionGetBadgeID
  Inherits Alnovik.BusinessServices.BusinessService

  Public Result As String = String.Empty
  Private _visitOccasionID As Long = 0
  Public Sub New(ByVal visitOccasionID As Long)
    Me._visitOccasionID = visitOccasionID
  End Sub

  Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)
    Result = ServiceManager.CurrentProvider.VisitOccasion.GetBadgeID(session, Me._visitOccasionID)
  End Sub

End Class
