''' <summary>
''' Records a login for the given visit occasion through the provider, passing the whole session and
''' the occasion object.
''' </summary>
Public Class BsOccasionUpdateLogIn
  Inherits Alnovik.BusinessServices.BusinessService

  Dim _vo As BusinessObjects.VisitOccasion

  Public Sub New(ByVal vo As BusinessObjects.VisitOccasion)
    MyBase.New()
    _vo = vo
  End Sub

  Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)
    ServiceManager.CurrentProvider.VisitOccasion.UpdateLogIn(session, _vo)

  End Sub

End Class
