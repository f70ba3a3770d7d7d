''' <summary>
''' Deletes visit occasions, either as one occasion object or as an occasion string, depending on
''' which constructor was used.
''' </summary>
Public Class BsOccasionDelete
  Inherits Alnovik.BusinessServices.BusinessService

  Private _occasion As BusinessObjects.VisitOccasion
  Private _ocString As String
  Private _force As Boolean = False

  Public Sub New(ByVal occasion As BusinessObjects.VisitOccasion, Optional force As Boolean = False)
    MyBase.New()
    _occasion = occasion
    _force = force
  End Sub

  Public Sub New(ByVal ocString As String)
    MyBase.New()
    _ocString = ocString

  End Sub

  Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)

    ' AndAlso binds tighter than OrElse, so this reads as (occasion set AndAlso visitor has
    ' identity) OrElse force. The force flag therefore bypasses the identity check.
    If (Not _occasion Is Nothing) AndAlso (_occasion.Visitor.HasIdentity) OrElse _force Then
      ServiceManager.CurrentProvider.VisitOccasion.Delete(session, _occasion)

    End If

    ' This branch runs only when the string constructor supplied text. VB treats an unset string
    ' as equal to String.Empty, so the object constructor skips it.
    If (_ocString <> String.Empty) Then
      ServiceManager.CurrentProvider.VisitOccasion.Delete(session, _ocString)
    End If

  End Sub

End Class
