' Declares the survey-to-location link contract. Find returns a list for one survey and location
' pair, so a caller must handle zero or several matches. Save runs in a transaction, while Delete
' takes a session.
Imports SolveZo.BusinessObjects
Imports System.Data.SqlClient
Imports Alnovik.BusinessServices

Partial Public Interface ISurveyLocationServices

    Function Find(ByVal tran As IServiceTransaction, ByVal surveyId As Long, ByVal locationId As Long) As SurveyLocation.List
    Sub Save(ByVal tran As IServiceTransaction, ByVal surveylocation As SurveyLocation)
    Sub Delete(ByVal session As ServiceSession, ByVal surveylocation As SurveyLocation)

End Interface
