''' <summary>
''' Stores a visitor occasion ID at construction. ExecuteTask makes no provider call.
''' </summary>
Public Class BsOccasionUpdate
  Inherits Alnovik.BusinessServices.BusinessService

  Private _visitorOccassionId As Long

  Public Sub New(ByVal visitorOccassionId As Long)
    MyBase.New()
    _visitorOccassionId = visitorOccassionId

  End Sub

  Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)

  End Sub

End Class
