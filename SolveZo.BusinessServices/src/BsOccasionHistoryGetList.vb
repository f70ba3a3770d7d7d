''' <summary>
''' Reads the occasion history key list from the provider, using the whole session, and keeps it in
''' Result, which is Nothing until execution.
''' </summary>
Public Class BsOccasionHistoryGetList
  Inherits Alnovik.BusinessServices.BusinessService

  Public Result As SolveZo.BusinessObjects.VisitOccasionHistoryKeyList

  Public Sub New()
    MyBase.New()

  End Sub

  Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)
    Me.Result = ServiceManager.CurrentProvider.VisitOccasion.GetOccasionHistoryKeyList(session)
  End Sub

End Class
