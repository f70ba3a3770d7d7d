''' <summary>
''' Updates an occasion's valid time only when its visitor has an identity. Otherwise execution
''' changes nothing.
''' </summary>
Public Class BsOccasionUpdateValidTime
  Inherits Alnovik.BusinessServices.BusinessService

  Private _occasion As BusinessObjects.VisitOccasion

  Public Sub New(ByVal occasion As BusinessObjects.VisitOccasion)
    MyBase.New()
    _occasion = occasion

  End Sub

  Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)
    If _occasion.Visitor.HasIdentity Then
      ServiceManager.CurrentProvider.VisitOccasion.UpdateValidTime(session, _occasion)
    End If

  End Sub

End Class
