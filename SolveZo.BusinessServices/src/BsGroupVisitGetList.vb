''' <summary>
''' Loads the provider's group visit list, using the session's transaction, into Result.
''' </summary>
Public Class BsGroupVisitGetList
  Inherits Alnovik.BusinessServices.BusinessService

  Public Result As SolveZo.BusinessObjects.GroupVisit.List

  Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)
    Me.Result = ServiceManager.CurrentProvider.GroupVisit.GetList(session.Transaction)
  End Sub
End Class
