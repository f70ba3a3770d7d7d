' Contract for finding, reading, listing, saving and deleting surveys. The two Find overloads
' filter differently: one by name and a date range, the other by status and language ID. Every
' member takes an IServiceTransaction except Delete, which takes a ServiceSession instead.
Imports Alnovik.BusinessServices
Imports Alnovik.Common

Imports SolveZo.BusinessObjects

Public Interface ISurveyServices

    Function Find(ByVal tran As IServiceTransaction, ByVal surveyName As String, ByVal surveyFromDate As Date, surveyToDate As Date) As Survey.List
    Function Find(ByVal tran As IServiceTransaction, ByVal surveyStatus As String, ByVal surveyLanguageID As String) As Survey.List
    Function [Get](ByVal tran As IServiceTransaction, ByVal surveyID As Long) As Survey

    Sub Save(ByVal tran As IServiceTransaction, ByVal survey As Survey)

    Function GetList(ByVal tran As IServiceTransaction) As Survey.List

    Sub Delete(ByVal session As ServiceSession, ByVal survey As Survey)
    Function AlreadyActiveted(ByVal tran As IServiceTransaction, ByVal survey As Survey) As Boolean

End Interface
