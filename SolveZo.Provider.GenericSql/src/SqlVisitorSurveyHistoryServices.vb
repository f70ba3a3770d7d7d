' Saves and lists the survey questions and answers recorded for visitors in the
' visitorsurveyhistory table. Save writes one answer through the generic save command and marks it
' as needing sync. List picks either the query for all rows or the one for a single visitor, and
' runs it once as a scalar. It returns Nothing when that value is not positive, and otherwise runs
' the same command again through GetList to map the rows.
Imports System.Collections.Generic
Imports System.Text
Imports SolveZo.BusinessServices
Imports SolveZo.BusinessObjects
Imports Alnovik.BusinessServices
Imports Alnovik.Provider.GenericSql

Public Class SqlVisitorSurveyHistoryServices
	Implements IVisitorSurveyHistoryServices

#Region " Constants - Table, Fieldnames, etc "

	Public Const TABLE_NAME As String = "visitorsurveyhistory"

	Public Const FIELD_VISITOCCASIONID As String = "visitoccasionid"
	Public Const FIELD_SURVEYID As String = "surveyid"
	Public Const FIELD_ANSWERTEXT As String = "answertext"
	Public Const FIELD_QUESTIONTEXT As String = "questiontext"

#End Region

#Region " Query Parts & Construction "

	''' <summary>
	''' The LEFT JOIN keeps history rows whose survey has no matching row, and it adds surveyname
	''' from the survey table to each result.
	''' </summary>
	Private Const QUERY_SELECT_ALL As String = "SELECT visitorsurveyhistory.*,survey.surveyname FROM visitorsurveyhistory LEFT JOIN survey ON visitorsurveyhistory.surveyid = survey.id "
	''' <summary>
	''' The visitor filter goes through visit occasions: a row matches when its visitoccasionid
	''' belongs to any visit occasion of the given visitor, and soft-deleted history rows are
	''' excluded.
	''' </summary>
	Private Const QUERY_SELECT_FROM_VISITOR As String = "SELECT visitorsurveyhistory.*,survey.surveyname FROM visitorsurveyhistory LEFT JOIN survey ON visitorsurveyhistory.surveyid = survey.id  WHERE visitorsurveyhistory.[isrowdeleted]=0 AND visitorsurveyhistory.visitoccasionid IN (SELECT id FROM visitoccasion WHERE visitorid = @visitorid) "

#End Region

#Region " Constructor, Variables and Properties "

	Private _provider As IDBProvider
	Public Sub New(ByVal provider As IDBProvider)
		_provider = provider
	End Sub

#End Region

#Region " Interface implemetation (IVisitorSurveyHistoryServices) "

	Public Sub Save(ByVal tran As IServiceTransaction, ByVal visitorsurveyhistory As VisitorSurveyHistory) Implements IVisitorSurveyHistoryServices.Save
		Dim cmd As New SqlSaveBOCommand(tran, _provider, visitorsurveyhistory, TABLE_NAME)
		cmd.AddNamedParameter(FIELD_VISITOCCASIONID, visitorsurveyhistory.VisitOccasionId)
		cmd.AddNamedParameter(FIELD_SURVEYID, visitorsurveyhistory.SurveyId)
		cmd.AddNamedParameter(FIELD_QUESTIONTEXT, visitorsurveyhistory.QuestionText)
		cmd.AddNamedParameter(FIELD_ANSWERTEXT, visitorsurveyhistory.AnswerText)
           '' Nødvendig for at vide om der skal syncronoseres eller ej
           cmd.AddNamedParameter("needtosync", 1, DbType.Int16)
           cmd.Execute()
	End Sub

	Public Function List(ByVal tran As IServiceTransaction, ByVal visitorId As Long) As VisitorSurveyHistory.List Implements IVisitorSurveyHistoryServices.List
		Dim cmd As New SqlTransactionCommand(tran, _provider, QUERY_SELECT_ALL)
		' A visitorId of 0 means no visitor filter, so the query with no WHERE clause runs and
		' every row of the join is selected.
		If visitorId <> 0 Then
			cmd = New SqlTransactionCommand(tran, _provider, QUERY_SELECT_FROM_VISITOR)
			cmd.AddNamedParameter("visitorid", visitorId)
		End If
		Dim count As Int64 = cmd.ExecuteScalarInt64(0)
		If count > 0 Then
			Return Me.GetList(tran, cmd)
		Else
			' Callers receive Nothing, not an empty list, when the scalar does not return a
			' positive value.
			Return Nothing
		End If
	End Function

	''' <summary>
	''' Only surveyname, questiontext and answertext are copied onto each item. The ids and other
	''' columns the query returns are left at the defaults of a new VisitorSurveyHistory.
	''' </summary>
	Private Function GetList(ByVal tran As IServiceTransaction, ByVal cmd As SqlTransactionCommand) As VisitorSurveyHistory.List
		Dim result As New VisitorSurveyHistory.List

		Using reader As GenericSqlDataReader = cmd.ExecuteReader()
			Dim item As VisitorSurveyHistory = Nothing
			While reader.Read()
                   item = New VisitorSurveyHistory
				item.SurveyName = reader.GetString("surveyname")
				item.QuestionText = reader.GetString(FIELD_QUESTIONTEXT)
				item.AnswerText = reader.GetString(FIELD_ANSWERTEXT)
				result.Add(item)
               End While
           End Using

           Return result
       End Function


#End Region

End Class
