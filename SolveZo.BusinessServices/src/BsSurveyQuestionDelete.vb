''' <summary>
''' Deletes the survey question given at construction by passing it and the whole session, rather
''' than only its transaction, to the provider.
''' </summary>
Public Class BsSurveyQuestionDelete
  Inherits Alnovik.BusinessServices.BusinessService

  Private _surveyQuestion As BusinessObjects.SurveyQuestion
#Region "Constructor"
  Public Sub New(ByVal surveyQuestion As BusinessObjects.SurveyQuestion)
    _surveyQuestion = surveyQuestion
  End Sub
#End Region
  Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)
    ServiceManager.CurrentProvider.SurveyQuestion.Delete(session, _surveyQuestion)
  End Sub

End Class
