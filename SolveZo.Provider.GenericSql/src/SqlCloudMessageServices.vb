' Reads cloud message rows from the CloudMessage table and turns them into business objects,
' working inside the caller's service transaction. GetHasCloudMessageList builds a query that
' returns only the distinct visit occasion ids that have messages. It can narrow that to an
' optional comma-separated id list and an optional sender. GetColudMessageList selects every
' column for one visit occasion and passes the prepared command to the private GetList, which maps
' each row to a CloudMessage. The constants give the column names that the reader uses to look up
' values.
Imports System.Collections.Generic
Imports System.Text
Imports SolveZo.BusinessServices
Imports SolveZo.BusinessObjects
Imports Alnovik.BusinessServices
Imports Alnovik.Provider.GenericSql

Public Class SqlCloudMessageServices
	Implements ICloudMessageServices

#Region " Constants - Table, Fieldnames, etc "

	Public Const TABLE_NAME As String = "CloudMessage"
	Public Const FIELD_VISITOCCASIONID As String = "VisitOccasionID"
	Public Const FIELD_VISITOCCASIONUNIQUEGUID As String = "VisitOccasionUniqueGUID"
	Public Const FIELD_SENTFROM As String = "SentFrom"
	Public Const FIELD_VIRTUALID As String = "VirtualID"
	Public Const FIELD_FROMTELENORVIRTUALNUMBER As String = "FromTelenorVirtualNumber"
	Public Const FIELD_TOMOBILENUMBER As String = "ToMobileNumber"

	Public Const FIELD_MESSAGETEXT As String = "MessageText"
	Public Const FIELD_RESPONSETEXT As String = "ResponseText"
	Public Const FIELD_TIMESTAMP As String = "TimeStamp"
	Public Const FIELD_SENDER_USER_ID As String = "SenderUserID"
	Public Const FIELD_SENDER_USER_UNIQUE_GUID As String = "SenderUserUniqueGUID"
	Public Const FIELD_SEND_TYPE As String = "SendType"
	Public Const FIELD_ISCHATSMS As String = "IsChatSMS"

#End Region

#Region " Constructor, Variables and Properties "

	Private _provider As IDBProvider
	''' <summary>
	''' The provider is kept for the life of the instance, and each query command is built from it
	''' together with the transaction passed in.
	''' </summary>
	Public Sub New(ByVal provider As IDBProvider)
		_provider = provider
	End Sub

#End Region

#Region " Interface implemetation (ICloudMessageServices) "

	Public Function GetHasCloudMessageList( _
							ByVal tran As Alnovik.BusinessServices.IServiceTransaction, _
							ByVal options As ICloudMessageServices.GetListOptions, _
							Optional ByVal sentFrom As String = "all") As CloudMessage.HasCloudMessageList _
							Implements BusinessServices.ICloudMessageServices.GetHasCloudMessageList

		Dim query As String = "SELECT DISTINCT VisitOccasionID FROM CloudMessage"
		Dim includedIds As New List(Of Long)

		' Each id is bound as its own numbered parameter rather than joined into the SQL. For
		' example, "12, ,7" splits into "12", " " and "7". The blank entry is skipped, which gives
		' the placeholders @VisitOccasionID0 and @VisitOccasionID1 for the values 12 and 7.
		If options.IncludedVisitOccasionIDs <> String.Empty Then
			Dim idParameterNames As New List(Of String)
			For Each idText As String In options.IncludedVisitOccasionIDs.Split(New Char() {","c}, StringSplitOptions.RemoveEmptyEntries)
				If idText.Trim() <> String.Empty Then
					idParameterNames.Add(String.Format("@{0}{1}", FIELD_VISITOCCASIONID, includedIds.Count))
					' Long.Parse throws on an entry that is not a whole number, so the query is
					' never built in that case.
					includedIds.Add(Long.Parse(idText.Trim()))
				End If
			Next
			' DISTINCT keeps a visit with several matching messages to a single row.
			If idParameterNames.Count > 0 Then
				' The clause is built only when at least one id survived trimming. A string made
				' only of commas or spaces leaves the unfiltered query in place.
				query = String.Format("SELECT DISTINCT VisitOccasionID FROM CloudMessage WHERE VisitOccasionID IN({0})", String.Join(", ", idParameterNames))
			End If
		End If

		Dim filterSentFrom As Boolean = sentFrom <> "all" AndAlso sentFrom.Trim() <> String.Empty
		If filterSentFrom Then
			' includedIds and idParameterNames grow together, so a non-empty includedIds means a
			' WHERE clause already exists and the sender filter must be joined with AND.
			If includedIds.Count > 0 Then
				query = String.Format("{0} AND SentFrom = @SentFrom", query)
			Else
				query = String.Format("{0} WHERE SentFrom = @SentFrom", query)
			End If
		End If

		query = String.Format("{0};", query)

		Dim cmd As New SqlTransactionCommand(tran, _provider, query)
		' The names bound here must match the placeholders built above, one per index in the same
		' order. Otherwise the IN list would reference parameters that do not exist.
		For i As Integer = 0 To includedIds.Count - 1
			cmd.AddNamedParameter(String.Format("{0}{1}", FIELD_VISITOCCASIONID, i), includedIds(i))
		Next
		' The sender parameter is added only when the SQL contains @SentFrom. Both decisions use
		' the same filterSentFrom flag so that they stay in step.
		If filterSentFrom Then
			cmd.AddNamedParameter(FIELD_SENTFROM, sentFrom)
		End If
		Dim hasCloudMessageList As New CloudMessage.HasCloudMessageList()

		Using reader As GenericSqlDataReader = cmd.ExecuteReader()

			While reader.Read()
				' Only the id column is selected and read.
				Dim visitOccasionId As Long = reader.GetInt64(SqlCloudMessageServices.FIELD_VISITOCCASIONID)

				hasCloudMessageList.Add(visitOccasionId)

			End While
		End Using

		Return hasCloudMessageList

	End Function

	''' <summary>
	''' Returns the messages of one visit occasion. A sentFrom of "all" or blank means no sender
	''' filter. The Long id is formatted straight into the
	''' SQL text, so only digits and a sign can reach the query.
	''' </summary>
	Public Function GetColudMessageList(ByVal tran As Alnovik.BusinessServices.IServiceTransaction, ByVal visitOccasionID As Long, Optional ByVal sentFrom As String = "all") As CloudMessage.List Implements BusinessServices.ICloudMessageServices.GetColudMessageList

		Dim selectSql As String = String.Format(" SELECT ID,
                                    UniqueGUID,
                                    VisitOccasionID,
                                    VisitOccasionID,
                                    VisitOccasionUniqueGUID,
                                    SentFrom,
                                    VirtualID,
                                    FromTelenorVirtualNumber,
                                    ToMobileNumber,
                                    MessageText,
                                    ResponseText,
                                    TimeStamp,
                                    SenderUserID,
                                    SenderUserUniqueGUID,
                                    SendType,
                                    IsChatSMS
                               FROM CloudMessage
                              WHERE VisitOccasionID = {0}", visitOccasionID)

		' IsNullOrWhiteSpace makes Nothing, empty and blank strings all mean no sender filter, in
		' addition to "all".
		Dim filterSentFrom As Boolean = sentFrom <> "all" AndAlso Not String.IsNullOrWhiteSpace(sentFrom)
		' The statement terminator is appended in both branches, so the optional filter must come
		' before it.
		Dim cmd As New SqlTransactionCommand(tran, _provider, selectSql & If(filterSentFrom, " AND SentFrom = @SentFrom;", ";"))
		If filterSentFrom Then
			cmd.AddNamedParameter(FIELD_SENTFROM, sentFrom)
		End If

		Return Me.GetList(tran, cmd)

	End Function

	''' <summary>
	''' Walks the reader row by row and maps each row to a new CloudMessage by column name. The
	''' result is an empty list, not Nothing, when no rows match.
	''' </summary>
	Private Function GetList(ByVal tran As Alnovik.BusinessServices.IServiceTransaction, ByVal cmd As SqlTransactionCommand) As CloudMessage.List
		Dim result As New CloudMessage.List

		Using reader As GenericSqlDataReader = cmd.ExecuteReader
			Dim item As CloudMessage = Nothing
			While reader.Read()
				item = New CloudMessage
				item.ID.Number = reader.GetInt64("id")
				item.ID.UniqueGUID = reader.GetGuid("uniqueGUID")
				item.VisitOccasionID = reader.GetInt64(FIELD_VISITOCCASIONID)
				item.VisitOccasionUniqueGUID = reader.GetGuid(FIELD_VISITOCCASIONUNIQUEGUID)
				item.SentFrom = reader.GetString(FIELD_SENTFROM)
				item.VirtualID = reader.GetInt32(FIELD_VIRTUALID)
				item.FromTelenorVirtualNumber = reader.GetString(FIELD_FROMTELENORVIRTUALNUMBER)
				item.ToMobileNumber = reader.GetString(FIELD_TOMOBILENUMBER)

				item.MessageText = reader.GetString(FIELD_MESSAGETEXT)
                   item.ResponseText = reader.GetString(FIELD_RESPONSETEXT)
				' TimeStamp is read through the overload that also takes Now as a second argument.
				item.TimeStamp = reader.GetDateTime(FIELD_TIMESTAMP, Now)
				item.SenderUserID = reader.GetInt64(FIELD_SENDER_USER_ID)
				item.SenderUserUniqueGUID = reader.GetGuid(FIELD_SENDER_USER_UNIQUE_GUID)
				item.SendType = reader.GetString(FIELD_SEND_TYPE)
				' IsChatSMS is read through GetInt16Boolean rather than a plain Boolean getter.
				item.IsChatSMS = reader.GetInt16Boolean(FIELD_ISCHATSMS)

				result.Add(item)
			End While
		End Using

		Return result
	End Function

#End Region

End Class
