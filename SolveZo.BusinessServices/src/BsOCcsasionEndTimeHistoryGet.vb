''' <summary>
''' Looks up the end time of one visitor occasion ID from occasion history and stores it as a
''' nullable date in Result. The whole session, not only its transaction, goes to the provider.
''' </summary>
Public Class BsOccsasionEndTimeHistoryGet
  Inherits Alnovik.BusinessServices.BusinessService

  Private _visitorOccassionId As Long
  Public Result As Alnovik.BusinessServices.NullableDate

  Public Sub New(ByVal visitorOccassionId As Long)
    MyBase.New()
    _visitorOccassionId = visitorOccassionId

  End Sub

  Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)
    Me.Result = ServiceManager.CurrentProvider.VisitOccasion.GetEndTimeFromHistory(session, _visitorOccassionId)

  End Sub

End Class
