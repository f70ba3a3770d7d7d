''' <summary>
''' Finds survey questions by survey ID and question ID through the session's transaction. Even this
''' two-ID lookup returns a list in Result.
''' </summary>
Public Class BsSurveyQuestionFind
  Inherits Alnovik.BusinessServices.BusinessService

  Public Result As BusinessObjects.SurveyQuestion.List
  Private _surveyId As Long
  Private _questionId As Long
#Region "Constructor"
  Public Sub New(ByVal surveyId As Long,
                 ByVal questionId As Long)
    _questionId = questionId
    _surveyId = surveyId
  End Sub
#End Region

  Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)
    ' The provider takes the survey ID before the question ID, matching the constructor's
    ' parameter order.
    Me.Result = ServiceManager.CurrentProvider.SurveyQuestion.Find(session.Transaction, _surveyId, _questionId)
  End Sub

End Class
