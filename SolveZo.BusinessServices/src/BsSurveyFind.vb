''' <summary>
''' Finds surveys into Result, either by name and creation dates or by status and language.
''' </summary>
Public Class BsSurveyFind
    Inherits Alnovik.BusinessServices.BusinessService

    Private _byStatus As Boolean
    Private _surveyName As String
    Private _fromDate As Date
    Private _toDate As Date
    Private _surveyStatus As String
    Private _languageID As String

    Public Result As SolveZo.BusinessObjects.Survey.List

    Public Sub New(ByVal surveyName As String, ByVal surveyFromDate As Date, ByVal surveyToDate As Date)
        _surveyName = surveyName
        _fromDate = surveyFromDate
        _toDate = surveyToDate
    End Sub

    Public Sub New(ByVal surveyStatus As String, ByVal surveyLanguageID As String)
        _byStatus = True
        _surveyStatus = surveyStatus
        _languageID = surveyLanguageID
    End Sub

    Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)
        If _byStatus Then
            Me.Result = ServiceManager.CurrentProvider.Survey.Find(session.Transaction, _surveyStatus, _languageID)
        Else
            Me.Result = ServiceManager.CurrentProvider.Survey.Find(session.Transaction, _surveyName, _fromDate, _toDate)
        End If
    End Sub

End Class
