''' <summary>
''' Applies one prebook confirmation value to each occasion in a list and persists each occasion
''' with its own provider call.
''' </summary>
Public Class BsOccasionUpdatePrebookStatus
  Inherits Alnovik.BusinessServices.BusinessService

  Private _occasionList As SolveZo.BusinessObjects.VisitOccasion.List
  Private _prebookConfirmationValue As SolveZo.BusinessObjects.PrebookConfirmValue

  Public Sub New(ByVal occasionList As SolveZo.BusinessObjects.VisitOccasion.List,
                 ByVal prebookConfirmationValue As SolveZo.BusinessObjects.PrebookConfirmValue)
    _occasionList = occasionList
    _prebookConfirmationValue = prebookConfirmationValue

  End Sub

  Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)
    For Each occasion As SolveZo.BusinessObjects.VisitOccasion In _occasionList
      ' The caller's occasion objects are changed in place before saving. The confirmation's ID
      ' becomes PrebookConfirmID, and its VisiblePrebooking flag becomes IsValidated.
      occasion.PrebookConfirmID = _prebookConfirmationValue.ID
      occasion.IsValidated = _prebookConfirmationValue.VisiblePrebooking
      ServiceManager.CurrentProvider.VisitOccasion.UpdatePrebookStatus(session, occasion)

    Next

  End Sub

End Class
