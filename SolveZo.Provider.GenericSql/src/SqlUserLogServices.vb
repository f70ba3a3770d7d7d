' Writes and reads user activity log entries in the userlog table. Save binds each log field,
' including the two enum values stored as numbers, into the generic save command. The public
' GetList builds the select list through SqlQuerySelectBuilder and hands the command to the
' private GetList. That method maps each row and then swaps each placeholder user for the full
' User object from a user dictionary.
Imports System.Collections.Generic
Imports System.Text
Imports SolveZo.BusinessServices
Imports SolveZo.BusinessObjects
Imports Alnovik.BusinessServices
Imports Alnovik.Provider.GenericSql


Public Class SqlUserLogServices
	Implements IUserLogServices

#Region " Constants - Table, Fieldnames, etc "

	Public Const TABLE_NAME As String = "userlog"

	Public Const FIELD_LOGDATETIME As String = "logdatetime"
	Public Const FIELD_USERID As String = "userid"
	Public Const FIELD_SOURCECOMPUTERIPADDRESS As String = "SourceComputerIPAddress"
	Public Const FIELD_SOURCECOMPUTERNAME As String = "SourceComputerName"
	Public Const FIELD_TABLENAME As String = "tablename"
	Public Const FIELD_TABLEID As String = "tableid"
	Public Const FIELD_USERLOGTYPEID As String = "userlogtypeid"
	Public Const FIELD_LOGACTIONID As String = "logactionid"
	Public Const FIELD_LOGDESCRIPTION As String = "logdescription"

#End Region

#Region " Constructor, Variables and Properties "

	Private _provider As IDBProvider
	Public Sub New(ByVal provider As IDBProvider)
		_provider = provider
	End Sub

#End Region

#Region " Interface implemetation (IUserLogServices) "

	Public Sub Save(ByVal tran As IServiceTransaction, ByVal userLog As UserLog) Implements IUserLogServices.Save
		Dim cmd As New SqlSaveBOCommand(tran, _provider, userLog, TABLE_NAME)

		cmd.AddNamedParameter(FIELD_LOGDATETIME, userLog.LogDateTime)
		' Only the user's id number is stored. The full user object is rebuilt from the user
		' dictionary when the log entries are read back.
		cmd.AddNamedParameter(FIELD_USERID, userLog.User.ID.Number)
		cmd.AddNamedParameter(FIELD_SOURCECOMPUTERIPADDRESS, userLog.SourceComputerIPAddress)
		cmd.AddNamedParameter(FIELD_SOURCECOMPUTERNAME, userLog.SourceComputerName)
		cmd.AddNamedParameter(FIELD_TABLENAME, userLog.TableName)
		cmd.AddNamedParameter(FIELD_TABLEID, userLog.TableID)
		' The enums are stored as their numeric values, and the reader converts them back only
		' when the number is a defined member.
		cmd.AddNamedParameter(FIELD_USERLOGTYPEID, CLng(userLog.UserLogType))
		cmd.AddNamedParameter(FIELD_LOGACTIONID, CLng(userLog.LogAction))
		cmd.AddNamedParameter(FIELD_LOGDESCRIPTION, userLog.LogDescription)
		cmd.Execute()
	End Sub

	Public Function GetList(ByVal tran As IServiceTransaction) As UserLog.List Implements IUserLogServices.GetList

		' The command is created without SQL, and the query text is filled in afterwards from the
		' builder.
		Dim cmd As New SqlTransactionCommand(tran, _provider)
		cmd.QueryText = BuildSelectListQuery(cmd)

		Return GetList(tran, cmd)
	End Function

	Private Function BuildSelectListQuery(ByVal cmd As SqlTransactionCommand) As String
		' The builder receives the table name and a second argument of 0. The listed fields are
		' the columns the private GetList reads by name.
		Dim qry As New SqlQuerySelectBuilder(TABLE_NAME, 0)
		qry.AddSelectField("id")
		qry.AddSelectField("uniqueGUID")
		qry.AddSelectField(FIELD_LOGDATETIME)
		qry.AddSelectField(FIELD_USERID)
		qry.AddSelectField(FIELD_SOURCECOMPUTERIPADDRESS)
		qry.AddSelectField(FIELD_SOURCECOMPUTERNAME)
		qry.AddSelectField(FIELD_TABLENAME)
		qry.AddSelectField(FIELD_TABLEID)
		qry.AddSelectField(FIELD_USERLOGTYPEID)
		qry.AddSelectField(FIELD_LOGACTIONID)
		qry.AddSelectField(FIELD_LOGDESCRIPTION)

		Return qry.BuildSelectQuery()
	End Function

	''' <summary>
	''' Mapping happens in two passes. The reader is fully consumed and closed first, and then a
	''' single dictionary load resolves the users for all rows together.
	''' </summary>
	Private Function GetList(ByVal tran As IServiceTransaction, ByVal cmd As SqlTransactionCommand) As UserLog.List
		Dim result As New UserLog.List

		Using reader As GenericSqlDataReader = cmd.ExecuteReader
			Dim item As UserLog = Nothing
			While reader.Read
				item = New UserLog
				item.ID.Number = reader.GetInt64("id")
				item.ID.UniqueGUID = reader.GetGuid("uniqueGUID")
				item.LogDateTime = reader.GetDateTime(FIELD_LOGDATETIME, Now)
				item.User.ID.Number = reader.GetInt64(FIELD_USERID)
				item.SourceComputerIPAddress = reader.GetString(FIELD_SOURCECOMPUTERIPADDRESS)
				item.SourceComputerName = reader.GetString(FIELD_SOURCECOMPUTERNAME)
				item.TableName = reader.GetString(FIELD_TABLENAME)
				item.TableID = reader.GetInt64(FIELD_TABLEID)
				Dim logTypeNumber As Long = reader.GetInt64(FIELD_USERLOGTYPEID)
				' A stored number that is not a member of UserLogTypes leaves UserLogType at
				' whatever value a new UserLog starts with.
				If [Enum].IsDefined(GetType(UserLog.UserLogTypes), logTypeNumber) Then
					item.UserLogType = CType(logTypeNumber, UserLog.UserLogTypes)
				End If
				Dim actionNumber As Long = reader.GetInt64(FIELD_LOGACTIONID)
				If [Enum].IsDefined(GetType(UserLog.UserLogActions), actionNumber) Then
					item.LogAction = CType(actionNumber, UserLog.UserLogActions)
				End If
				item.LogDescription = reader.GetString(FIELD_LOGDESCRIPTION)
				result.Add(item)
			End While
		End Using

		' The user dictionary service runs without the transaction passed to this method.
		Dim usersService As New BsUserGetDictionary
		usersService.Execute()
		Dim users As User.Dictionary = usersService.Result
		For Each item As UserLog In result
			' An id that is missing from the dictionary keeps the placeholder User, which has only
			' ID.Number set from the row.
			If users.ContainsKey(item.User.ID.Number) Then
				users.TryGetValue(item.User.ID.Number, item.User)
			End If
		Next

		Return result
	End Function

#End Region

End Class
