''' <summary>
''' Passes the given visit occasion and the whole session to the provider's SetEXTCode, which stores
''' that occasion's EXT code.
''' </summary>
Public Class BsOccsasionBsOccsasionSetSetEXTCode
  Inherits Alnovik.BusinessServices.BusinessService

  Dim _vo As BusinessObjects.VisitOccasion

  Public Sub New(ByVal visitorOccassion As BusinessObjects.VisitOccasion)
    MyBase.New()
    _vo = visitorOccassion

  End Sub

  Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)
    ServiceManager.CurrentProvider.VisitOccasion.SetEXTCode(session, _vo)

  End Sub

End Class
