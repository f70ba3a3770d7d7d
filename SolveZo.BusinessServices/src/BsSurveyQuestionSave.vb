''' <summary>
''' Saves one survey question or a list of them, one provider Save call per question, in list order
''' and in the session's transaction.
''' </summary>
Public Class BsSurveyQuestionSave
  Inherits Alnovik.BusinessServices.BusinessService

  Public ReadOnly Property SurveyQuestionList As BusinessObjects.SurveyQuestion.List
  Public Sub New(ByVal surveyQuestion As BusinessObjects.SurveyQuestion)
    ' The single question goes into a new one-item list, so ExecuteTask handles single and batch
    ' saves the same way.
    Me._surveyQuestionList = New BusinessObjects.SurveyQuestion.List
    Me.SurveyQuestionList.Add(surveyQuestion)

  End Sub

  Public Sub New(ByVal surveyQuestionList As BusinessObjects.SurveyQuestion.List)
    Me.SurveyQuestionList = surveyQuestionList

  End Sub

  Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)
    ' An empty list makes no provider calls.
    For Each SurveyQuestion As SolveZo.BusinessObjects.SurveyQuestion In Me.SurveyQuestionList
      ServiceManager.CurrentProvider.SurveyQuestion.Save(session.Transaction, SurveyQuestion)
    Next
  End Sub

End Class
