''' <summary>
''' Deletes one occasion history entry by ID through the provider, passing the whole session. The ID
''' is 0 only until the constructor sets it.
''' </summary>
Public Class BsOccasionHistoryDelete
  Inherits Alnovik.BusinessServices.BusinessService

  Private _id As Long = 0

  Public Sub New(ByVal id As Long)
    MyBase.New()
    _id = id

  End Sub

  Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)
    ServiceManager.CurrentProvider.VisitOccasion.DeleteHistory(session, _id)

  End Sub

End Class
