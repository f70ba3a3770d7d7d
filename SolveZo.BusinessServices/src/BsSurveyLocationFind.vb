' Business service that looks up the survey locations matching both a survey ID and a location ID,
' inside the session's transaction, and stores them in Result.
Imports Alnovik.BusinessServices
Imports SolveZo.BusinessObjects
Imports System.Collections.Generic

Public Class BsSurveyLocationFind
    Inherits BusinessService

#Region " Public Fields "

    ''' <summary>
    ''' Nothing until ExecuteTask has run.
    ''' </summary>
    Public Result As SurveyLocation.List

#End Region

#Region " Private Fields "

    Private _surveyId As Long
    Private _locationId As Long

#End Region

#Region " Public Constructor "

    Public Sub New(ByVal surveyId As Long, ByVal locationId As Long)
        _surveyId = surveyId
        _locationId = locationId
    End Sub

#End Region

#Region " Protected overrides"

    Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)


        ' Both IDs go to the provider together as the lookup key.
        Result = ServiceManager.CurrentProvider.SurveyLocation.Find(session.Transaction, _surveyId, _locationId)

    End Sub

#End Region

End Class
