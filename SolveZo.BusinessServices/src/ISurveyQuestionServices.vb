Imports SolveZo.BusinessObjects
Imports System.Data.SqlClient
Imports Alnovik.BusinessServices

Partial Public Interface ISurveyQuestionServices

    ''' <summary>
    ''' Both surveyId and questionId are passed, yet a SurveyQuestion.List comes back rather than a
    ''' single item.
    ''' </summary>
    Function Find(ByVal tran As IServiceTransaction, ByVal surveyId As Long, ByVal questionId As Long) As SurveyQuestion.List
    Sub Save(ByVal tran As IServiceTransaction, ByVal surveyQuestion As SurveyQuestion)
    Sub Update(ByVal tran As IServiceTransaction, ByVal surveyQuestion As SurveyQuestion)
    ''' <summary>
    ''' Delete takes a ServiceSession, while Save and Update take an IServiceTransaction.
    ''' </summary>
    Sub Delete(ByVal session As ServiceSession, ByVal surveyQuestion As SurveyQuestion)


End Interface
