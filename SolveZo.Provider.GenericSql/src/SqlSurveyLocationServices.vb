' Stores and queries the links between surveys and locations in the surveylocation table. Save
' writes one link through the generic save command and marks it as needing sync. Delete does a
' soft delete: it sets isrowdeleted and needtosync instead of removing rows, so the select queries
' skip deleted links because they filter on isrowdeleted=0. Find picks a query from whichever ids
' are non-zero, runs it once as a scalar, and returns Nothing when that value is not positive.
' Otherwise it runs the same command again through GetList, which maps the rows.
Imports System.Collections.Generic
Imports SolveZo.BusinessServices
Imports SolveZo.BusinessObjects
Imports Alnovik.BusinessServices
Imports Alnovik.Provider.GenericSql

Friend Class SqlSurveyLocationServices
	Implements ISurveyLocationServices

#Region " Constants - Table, Fieldnames, etc "

	Public Const TABLE_NAME As String = "surveylocation"

	Public Const FIELD_SURVEYID As String = "surveyid"
	Public Const FIELD_LOCATIONID As String = "locationid"

#End Region

#Region " Query Parts & Construction "

	''' <summary>
	''' The select queries all exclude rows with isrowdeleted set, which is how a soft-deleted link
	''' drops out of Find.
	''' </summary>
	Private Const QUERY_SELECT_ALL As String = "SELECT * FROM surveylocation WHERE [isrowdeleted]=0"
	Private Const QUERY_SELECT_FROM_SURVEYID As String = "SELECT * FROM surveylocation WHERE [isrowdeleted]=0 AND [isrowdeleted]=0 AND surveyid=@surveyid"
	Private Const QUERY_SELECT_FROM_LOCATIONID As String = "SELECT * FROM surveylocation WHERE [isrowdeleted]=0 AND [isrowdeleted]=0 AND locationid=@locationid"
       ''' <summary>
       ''' The delete queries are updates that flag the rows as deleted and as needing sync, so the
       ''' removal can still be carried to the other side.
       ''' </summary>
       Private Const QUERY_DELETE_FROM_SURVEYID As String = "UPDATE surveylocation SET [isrowdeleted]=1, [needtosync]=1   WHERE surveyid=@surveyid"
       Private Const QUERY_DELETE_FROM_LOCATIONID As String = "UPDATE surveylocation SET [isrowdeleted]=1, [needtosync]=1   WHERE locationid=@locationid"
       Private Const QUERY_DELETE_FROM_SURVEYID_AND_LOCATIONID As String = "UPDATE surveylocation SET [isrowdeleted]=1, [needtosync]=1   WHERE surveyid=@surveyid AND locationid=@locationid"

#End Region

#Region " Constructor, Variables and Properties "

	Private _provider As IDBProvider
	Public Sub New(ByVal provider As IDBProvider)
		_provider = provider
	End Sub

#End Region

#Region " Interface implemetation (ISurveyLocationServices) "

	Public Sub Save(ByVal tran As IServiceTransaction, ByVal surveylocation As SurveyLocation) Implements ISurveyLocationServices.Save
		' The generic save command receives only the link's two ids and the sync flag as named
		' parameters.
		Dim cmd As New SqlSaveBOCommand(tran, _provider, surveylocation, TABLE_NAME)
		cmd.AddNamedParameter(FIELD_SURVEYID, surveylocation.SurveyId)
		cmd.AddNamedParameter(FIELD_LOCATIONID, surveylocation.LocationId)
           '' Nødvendig for at vide om der skal syncronoseres eller ej
           cmd.AddNamedParameter("needtosync", 1, DbType.Int16)
		cmd.Execute()
       End Sub

	Public Sub Delete(ByVal session As ServiceSession, ByVal surveylocation As SurveyLocation) Implements ISurveyLocationServices.Delete
		Dim cmd As New SqlTransactionCommand(session.Transaction, _provider, QUERY_SELECT_ALL)
           ' The most specific query wins: with both ids set, only the exact pair is flagged. With
           ' SurveyId 5 and LocationId 0, every link of survey 5 is flagged instead.
           If surveylocation.SurveyId <> 0 And surveylocation.LocationId <> 0 Then
               cmd = New SqlTransactionCommand(session.Transaction, _provider, QUERY_DELETE_FROM_SURVEYID_AND_LOCATIONID)
               cmd.AddNamedParameter(FIELD_SURVEYID, surveylocation.SurveyId)
               cmd.AddNamedParameter(FIELD_LOCATIONID, surveylocation.LocationId)
           ElseIf surveylocation.SurveyId <> 0 Then
			cmd = New SqlTransactionCommand(session.Transaction, _provider, QUERY_DELETE_FROM_SURVEYID)
               cmd.AddNamedParameter(FIELD_SURVEYID, surveylocation.SurveyId)
		ElseIf surveylocation.LocationId <> 0 Then
			cmd = New SqlTransactionCommand(session.Transaction, _provider, QUERY_DELETE_FROM_LOCATIONID)
               cmd.AddNamedParameter(FIELD_LOCATIONID, surveylocation.LocationId)
		End If
		cmd.ExecuteNonQuery()
	End Sub

	''' <summary>
	''' When both ids are non-zero, both surveyId and locationId filter. The command runs
	''' twice, first as a scalar check and then as a
	''' reader.
	''' </summary>
	Public Function Find(ByVal tran As IServiceTransaction, ByVal surveyId As Long, ByVal locationId As Long) As SurveyLocation.List Implements ISurveyLocationServices.Find
		Dim cmd As New SqlTransactionCommand(tran, _provider, QUERY_SELECT_FROM_SURVEYID)
		' A zero id counts as no filter, so the query is chosen from which of the two ids are
		' non-zero.
		If surveyId <> 0 Then
			cmd = New SqlTransactionCommand(tran, _provider, QUERY_SELECT_FROM_SURVEYID)
               cmd.AddNamedParameter(FIELD_SURVEYID, surveyId)
		End If
		If locationId <> 0 Then
			If surveyId <> 0 Then
				' The location query is extended with the survey condition rather than chaining
				' filters onto the survey query.
				cmd = New SqlTransactionCommand(tran, _provider, QUERY_SELECT_FROM_LOCATIONID & " AND surveyid=@surveyid")
				cmd.AddNamedParameter(FIELD_SURVEYID, surveyId)
			Else
				cmd = New SqlTransactionCommand(tran, _provider, QUERY_SELECT_FROM_LOCATIONID)
			End If
               cmd.AddNamedParameter(FIELD_LOCATIONID, locationId)
		End If
		' The first column of the first row decides whether the reader pass runs at all.
		Dim count As Int64 = cmd.ExecuteScalarInt64(0)
		If count > 0 Then
			Return Me.GetList(tran, cmd)
		Else
			' Callers get Nothing, not an empty list, when the scalar returns no positive value,
			' so they must check for Nothing before using the result.
			Return Nothing
		End If
	End Function

	''' <summary>
	''' Only id, surveyid and locationid are copied onto each SurveyLocation, even though the query
	''' selects every column.
	''' </summary>
	Private Function GetList(ByVal tran As IServiceTransaction, ByVal cmd As SqlTransactionCommand) As SurveyLocation.List
		Dim result As New SurveyLocation.List

		Using reader As GenericSqlDataReader = cmd.ExecuteReader()
			Dim item As SurveyLocation = Nothing
			While reader.Read()
                   item = New SurveyLocation
                   item.ID.Number = reader.GetInt64("id")
				item.SurveyId = reader.GetInt64(FIELD_SURVEYID)
				item.LocationId = reader.GetInt64(FIELD_LOCATIONID)

				result.Add(item)
               End While
           End Using

           Return result
       End Function

#End Region

End Class
