' Reads and writes visit records between VisitOccasion objects and the visitoccasion table, with a
' visitoccasionhistory table that holds snapshots and a tempvisitoccasion table that holds pending
' bookings. Each public method builds a SqlTransactionCommand or SqlSaveBOCommand on the caller's
' session transaction and the provider given to the constructor, so all of its SQL runs inside the
' caller's transaction. Every update this class writes against the live table sets needtosync to
' 1, and deleting a live row only sets isrowdeleted, which list queries filter out. GetCount and
' GetList share BuildSelectListQuery, which puts result columns, date filter, field filter and
' scope clauses on one builder and binds their parameters on the same command. GetList then fills
' in host, visitor, location and cloud-message data through other services.
Imports System.Text
Imports System.Drawing
Imports System.Globalization
Imports Alnovik.BusinessServices
Imports Alnovik.Provider.GenericSql
Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices
Imports GetListOptions = SolveZo.BusinessServices.IVisitOccasionServices.GetListOptions

''' <summary>
''' Holds no state besides _provider. Every call takes its data from its arguments and from the
''' session's transaction.
''' </summary>
Friend Class SqlVisitOccasionServices

	Implements IVisitOccasionServices

	''' <summary>
	''' TABLE_NAME holds the live rows. TABLE_NAME_HISTORY receives snapshots in which the live
	''' row's id is stored in visitoccasionid, while the snapshot's own id is a separate key.
	''' </summary>
	Friend Const TABLE_NAME As String = "visitoccasion"
	Friend Const TABLE_NAME_HISTORY As String = "visitoccasionhistory"

	Public Const PARAMCHAR As Char = "@"c

	''' <summary>
	''' Column names serve three purposes: as SQL identifiers, as AddNamedParameter names and as the
	''' names GetList reads back. Renaming a constant changes all three at once, so it must still
	''' match the table.
	''' </summary>
	Friend Const FIELD_VISITOCCASIONID As String = "visitoccasionid"
	Friend Const FIELD_HOSTID As String = "hostid"
	Friend Const FIELD_VISITORID As String = "visitorid"
	Friend Const FIELD_STARTTIME As String = "starttime"
	Friend Const FIELD_STARTTIME2 As String = "starttime2"
	Friend Const FIELD_ENDTIME As String = "endtime"
	Friend Const FIELD_IMAGE As String = "imagesnapshot"
	Friend Const FIELD_IN_SOURCEID As String = "sourceid"
	Friend Const FIELD_IN_SOURCEUSERNAME As String = "sourceusername"
	Friend Const FIELD_IN_SOURCECOMPUTERNAME As String = "sourcecomputername"
	Friend Const FIELD_IN_SOURCEACTIONTIME As String = "sourceactiontime"
	Friend Const FIELD_IN_SOURCE_UTCTIMESPAN As String = "insourceutctimespan"
	Friend Const FIELD_OUT_SOURCEID As String = "outsourceid"
	Friend Const FIELD_OUT_SOURCEUSERNAME As String = "outsourceusername"
	Friend Const FIELD_OUT_SOURCECOMPUTERNAME As String = "outsourcecomputername"
	Friend Const FIELD_OUT_SOURCEACTIONTIME As String = "outsourceactiontime"
	Friend Const FIELD_OUT_SOURCE_UTCTIMESPAN As String = "outsourceutctimespan"
	''' <summary>
	''' The spelling must match the column as it stands. Many WHERE clauses in this class write
	''' preebookvisitdate as literal text, so a change here must also be made in those strings.
	''' </summary>
	Friend Const FIELD_PREBOOKVISITDATE As String = "preebookvisitdate"
	Friend Const FIELD_UDFTEXT1 As String = "udftext1"
	Friend Const FIELD_UDFTEXT2 As String = "udftext2"
	Friend Const FIELD_UDFTEXT3 As String = "udftext3"
	Friend Const FIELD_UDFLISTVALUEID1 As String = "udflistvalueid1"
	Friend Const FIELD_UDFLISTVALUEID2 As String = "udflistvalueid2"
	Friend Const FIELD_UDFLISTVALUEID3 As String = "udflistvalueid3"
	Friend Const FIELD_SURVEYFAILURETEXT As String = "surveyfailuretext"
	Friend Const FIELD_SURVEYRESULTBADGETEXT As String = "surveyresultbadgetext"
	Public Const FIELD_VISITORSTATE As String = "visitorstate"
	''' <summary>
	''' Same rule as above: vaildtotime also appears as literal text in several queries and in
	''' CheckOutBulk, so the constant and those strings change together.
	''' </summary>
	Friend Const FIELD_VALIDTOTIME As String = "vaildtotime"
	Friend Const FIELD_WIFIPASSWORD As String = "wifipassword"
	Friend Const FIELD_WIFIUSERNAME As String = "wifiusername"
	Friend Const FIELD_WIFIEXTERNALLYID As String = "wifiexternallyid"
	Friend Const FIELD_EXTCODE As String = "extcode"
	Friend Const FIELD_BUILDING As String = "Building"
	Friend Const FIELD_ROOM As String = "Room"
	Friend Const FIELD_MEETINGNAME As String = "MeetingName"
	Friend Const FIELD_BOOKEDBY As String = "BookedBy"
	Friend Const FIELD_ISMAILSENT As String = "ismailsent"
	Friend Const FIELD_DONTSHOWATWEB As String = "dontshowatweb"
	Friend Const FIELD_LOCATIONID As String = "locationid"
	Friend Const FIELD_PREBOOKCONFIRMID As String = "prebookconfirmid"
	Friend Const FIELD_ISVALIDATED As String = "isvalidated"
	Friend Const FIELD_GROUPVISITID As String = "groupvisitid"
	Friend Const FIELD_ISSENDNOTIFICATIONTOHOST As String = "IssendnotificationtoHost"
	Friend Const FIELD_STAFFLOGOUTMESSAGE As String = "staffLogoutmessage"
	Public Const FIELD_SMSTOHOST As String = "smssentto"
	Public Const FIELD_EMAILTOHOST As String = "mailsentto"
	Public Const FIELD_VISITORFOUNDSTATUS As String = "visitorfoundstatus"
	Public Const FIELD_ISBADGEPRINTED As String = "isbadgeprinted"
	Public Const FIELD_GROUPNAME As String = "groupname"
	Public Const FIELD_ISANONYMOUSED As String = "isanonymoused"
	Public Const FIELD_GDPRSTATE As String = "gdprstate"
	Public Const FIELD_GDPRDATETIME As String = "gdprdatetime"
	Public Const FIELD_GDPRDELETEDAYS As String = "gdprdeletedays"
	Public Const FIELD_CREATEDBY As String = "createdby"
	Public Const FIELD_VISITORBADGEID As String = "visitorbadgeid"
	Public Const FIELD_VISITORRCOPINNUMBER As String = "visitorrcopinnumber"
	Public Const FIELD_VISITORRCOCARDIDENTITY As String = "visitorrcocardidentity"
	Public Const FIELD_ACCESSGROUPVISITORID As String = "accessgroupvisitorid"
	Public Const FIELD_ACCESSGROUPVISITORNAME As String = "accessgroupvisitorname"
	Public Const FIELD_ISASSIGNACCESSGROUPRIGHTSTOHOST As String = "isassignaccessgrouprightstohost"
	Public Const FIELD_ISSIGNOUTMESSAGESENT As String = "issignoutmessagesent"
	Public Const FIELD_ISRCOVIRTUALCARD As String = "isrcovirtualcard"
	Public Const FIELD_ISSIGNINMESSAGESENT As String = "issigninmessagesent"
	Public Const FIELD_PINCODE As String = "pincode"
	Public Const FIELD_CONFIRMPREBOOKMSGSENDDATE As String = "ConfirmPreebookMsgSendDate"
	Public Const FIELD_PARKINGTICKETRESPONSE As String = "parkingticketresponse"
	''' <summary>
	''' Present only on the live table's read path. BuildQueryAddResult and GetList skip it when the
	''' list reads the history table, and only Save writes it.
	''' </summary>
	Friend Const FIELD_PREBOOKVISITDATEHISTORY As String = "PrebookedHistory"

	''' <summary>
	''' Has no WHERE clause, so it moves every history row to the given location. UpdateLocation
	''' runs it right after the same change on the live table.
	''' </summary>
	Private Const QUERY_UPDATE_LOCATION_HISTORY As String = "UPDATE visitoccasionhistory SET locationid = @locationid"

	''' <summary>
	''' SQL Server sorts NULL lowest, so with DESC a row with a real endtime comes before rows with
	''' a null one. A null result is returned only when no snapshot of that visit has an endtime.
	''' </summary>
	Private Const QUERY_SELECT_ENDTIME_HISTORY As String = "SELECT TOP 1 endtime FROM visitoccasionhistory WHERE visitoccasionid=@visitoccasionid ORDER BY endtime DESC"

	Private Const QUERY_DELETE_BYVISITOR As String = "DELETE FROM visitoccasion WHERE visitorid=@visitorid"
	Private Const QUERY_DELETE_BYVISITOR_HISTORY As String = "DELETE FROM visitoccasionhistory WHERE visitorid=@visitorid"
	Private Const QUERY_DELETE_BYHOST As String = "DELETE FROM visitoccasion WHERE hostid=@hostid"
	Private Const QUERY_DELETE_BYHOST_HISTORY As String = "DELETE FROM visitoccasionhistory WHERE hostid=@hostid"
	Private Const QUERY_DELETE_BYLOCATION As String = "DELETE FROM visitoccasion WHERE locationid=@locationid"
	Private Const QUERY_DELETE_BYLOCATION_HISTORY As String = "DELETE FROM visitoccasionhistory WHERE locationid=@locationid"

	''' <summary>
	''' Passed to every command together with the session transaction. Nothing here reads it in any
	''' other way.
	''' </summary>
	Private _provider As IDBProvider

	''' <summary>
	''' Stores the provider. No query runs until a service method is called with a session.
	''' </summary>
	Public Sub New(ByVal provider As IDBProvider)
		Me._provider = provider
	End Sub

	''' <summary>
	''' Soft delete: the row stays but carries isrowdeleted=1, which list, count and lookup queries
	''' exclude. The id is a Long formatted straight into the SQL text.
	''' </summary>
	Public Sub Delete(ByVal session As ServiceSession, ByVal vo As VisitOccasion) Implements IVisitOccasionServices.Delete

		Dim Query As String = String.Empty
		Dim cmd As SqlTransactionCommand
		Query = String.Format("UPDATE [{0}] SET [isrowdeleted]=1, [needtosync]=1 WHERE id = {1};", TABLE_NAME, vo.ID.Number)
		cmd = New SqlTransactionCommand(session.Transaction, _provider)
		cmd.QueryText = Query
		cmd.ExecuteNonQuery()

	End Sub

	''' <summary>
	''' Removes one snapshot for good, keyed by the history row's own id, not by visitoccasionid.
	''' Other snapshots of the same visit stay.
	''' </summary>
	Public Sub DeleteHistory(ByVal session As ServiceSession, ByVal id As Int64) Implements IVisitOccasionServices.DeleteHistory

		Dim Query As String = "DELETE FROM visitoccasionhistory WHERE id=@id"
		Dim cmd As SqlTransactionCommand

		cmd = New SqlTransactionCommand(session.Transaction, _provider, Query)
		cmd.AddNamedParameter("id", id)
		cmd.ExecuteNonQuery()

	End Sub

	'load history key ID  using "id" field
	Public Function GetOccasionHistoryKeyList(ByVal session As ServiceSession) As VisitOccasionHistoryKeyList Implements IVisitOccasionServices.GetOccasionHistoryKeyList

		' Reads every history row, newest starttime2 first, with no isrowdeleted filter. Each key
		' pairs the snapshot id with the live visit id and its three times, which stay nullable.
		Dim Query As String = "SELECT id,visitoccasionid, starttime2, endtime, vaildtotime FROM  visitoccasionhistory ORDER BY starttime2 desc"
		Dim cmd As SqlTransactionCommand
		Dim reader As GenericSqlDataReader

		cmd = New SqlTransactionCommand(session.Transaction, _provider, Query)
		reader = cmd.ExecuteReader()
		Dim res As New VisitOccasionHistoryKeyList
		' The Using block closes the reader even when a typed Get throws partway through the loop.
		Using reader
			Dim item As VisitOccasionHistoryKey
			While reader.Read
				item = New VisitOccasionHistoryKey
				item.Id = reader.GetInt64("id")
				item.VisitOccasionId = reader.GetInt64(FIELD_VISITOCCASIONID)
				item.LoginTime = reader.GetNullableDateTime(FIELD_STARTTIME2)
				item.LogoutTime = reader.GetNullableDateTime(FIELD_ENDTIME)
				item.ValidToTime = reader.GetNullableDateTime(FIELD_VALIDTOTIME)
				res.Add(item)
			End While
		End Using
		Return res

	End Function

	''' <summary>
	''' Soft-deletes many visits at once. ToIdList turns " 4, 9" into "4,9", so the SQL reads "id IN
	''' (4,9)", and a non-numeric entry throws before any SQL runs.
	''' </summary>
	Public Sub Delete(ByVal session As ServiceSession, ByVal voString As String) Implements IVisitOccasionServices.Delete
		Dim Query As String = String.Empty
		Dim cmd As SqlTransactionCommand
		Query = String.Format("UPDATE [{0}] SET [isrowdeleted]=1, [needtosync]=1 WHERE id IN ({1});", TABLE_NAME, ToIdList(voString))
		cmd = New SqlTransactionCommand(session.Transaction, _provider)
		cmd.QueryText = Query
		cmd.ExecuteNonQuery()
	End Sub


	''' <summary>
	''' Deletion by visitor runs entirely inside the stored procedure. This method only passes the
	''' visitor id.
	''' </summary>
	Public Sub DeleteByVisitor(ByVal session As ServiceSession, ByVal visitorID As Long) Implements IVisitOccasionServices.DeleteByVisitor

		Dim spc As SqlTransactionCommand
		spc = New SqlTransactionCommand(session.Transaction, _provider, "[sp_VisitOccasion_DeleteByVisitor]")
		spc.AddNamedParameter("@VisitorID", visitorID)
		spc.ExecuteStoreProcedure()

	End Sub

	''' <summary>
	''' Writes only the host SMS recipient and the sync flag. The row count is not checked, so an
	''' unknown id passes silently.
	''' </summary>
	Public Sub UpdateSMSToHost(ByVal session As ServiceSession, ByVal vo As VisitOccasion) Implements IVisitOccasionServices.UpdateSMSToHost

		Dim Query As String = String.Empty
		Dim cmd As SqlTransactionCommand

		' Formats to "UPDATE visitoccasion SET smssentto = @smssentto, needtosync = @needtosync
		' WHERE id = @id", and the three parameters below bind those names.
		Query = String.Format("UPDATE {0} SET 
                                  {1} = @{2}, 
                                  {3} = @{4}
            WHERE {5} = @{6}", TABLE_NAME, FIELD_SMSTOHOST, FIELD_SMSTOHOST, "needtosync", "needtosync", "id", "id")

		cmd = New SqlTransactionCommand(session.Transaction, _provider, Query)
		cmd.AddNamedParameter(FIELD_SMSTOHOST, vo.SMSToHost)
		cmd.AddNamedParameter("needtosync", 1, DbType.Int16)
		cmd.AddNamedParameter("id", vo.ID.Number, DbType.Int64)

		cmd.ExecuteNonQuery()

	End Sub

	''' <summary>
	''' The save command is given vo, so the target row comes from vo. Only the e-mail recipient and
	''' needtosync are added as named parameters.
	''' </summary>
	Public Sub UpdateEmailToHost(ByVal session As ServiceSession, ByVal vo As VisitOccasion) Implements IVisitOccasionServices.UpdateEmailToHost

		Dim sb As New SqlSaveBOCommand(session.Transaction, _provider, vo, TABLE_NAME)

		sb.AddNamedParameter(FIELD_EMAILTOHOST, vo.EmailToHost)
		sb.AddNamedParameter("needtosync", 1, DbType.Int16)
		sb.Execute()

	End Sub

	''' <summary>
	''' Sets valid-to time on one visit. ValidToTime must have a value, because its Value is bound
	''' directly.
	''' </summary>
	Public Sub UpdateValidTime(ByVal session As ServiceSession, ByVal vo As VisitOccasion) Implements IVisitOccasionServices.UpdateValidTime

		Dim Query As String = String.Empty
		Dim cmd As SqlTransactionCommand
		Dim updatedByDefault As Int32 = Nothing

		Query = String.Format("UPDATE {0} SET {1} = {2}{3}, 
                                    {4}  = {5}{6} 
                                    WHERE {7} = {8}{9}",
				TABLE_NAME, FIELD_VALIDTOTIME, PARAMCHAR, FIELD_VALIDTOTIME, "needtosync", PARAMCHAR,
				"needtosync", "id", PARAMCHAR, "id")
		cmd = New SqlTransactionCommand(session.Transaction, _provider, Query)

		cmd.AddNamedParameter(FIELD_VALIDTOTIME, vo.ValidToTime.Value)
		cmd.AddNamedParameter("id", vo.ID.Number)
		cmd.AddNamedParameter("needtosync", 1, DbType.Int16)
		updatedByDefault = cmd.ExecuteNonQuery()

		' Exactly one row must change. Both a missing id and a match on more than one row raise
		' SqlNotAffectedException, which lets the caller's transaction be rolled back.
		If updatedByDefault <> 1 Then
			Throw New SqlNotAffectedException
		End If

	End Sub

	''' <summary>
	''' Closes the host's own presence rows (visitorid 0) that are still open and whose starttime2
	''' equals vo.LoginTime exactly, copying the logout time and check-out source onto them. The row
	''' count is kept but not checked, so zero matches is not an error.
	''' </summary>
	Public Sub UpdateLogOutAllOccasionsByHost(ByVal session As ServiceSession, ByVal vo As VisitOccasion) Implements IVisitOccasionServices.UpdateLogOutAllOccasionsByHost

		Dim Query As String = String.Empty
		Dim cmd As SqlTransactionCommand
		Dim updatedByDefault As Int32 = Nothing

		' The numbered placeholders pair each column with PARAMCHAR and the same name.
		' Placeholders 19 to 21 make the extra condition "starttime2 = @starttime2" on the
		' original login time.
		Query = String.Format("UPDATE {0} SET 
                                                        {1} = {2}{3}, 
                                                        {4} = {5}{6},
                                                        {7} = {8}{9},
                                                        {10} = {11}{12},
                                                        {13} = {14}{15},
                                                        {16}  = {17}{18} 
                                      WHERE [hostid] = @hostid 
                                        AND endtime Is NULL 
                                        And {19} = {20}{21}
                                        AND visitorid = 0 ",
				TABLE_NAME, FIELD_ENDTIME, PARAMCHAR, FIELD_ENDTIME, FIELD_OUT_SOURCEID, PARAMCHAR, FIELD_OUT_SOURCEID, FIELD_OUT_SOURCEUSERNAME, PARAMCHAR, FIELD_OUT_SOURCEUSERNAME,
				FIELD_OUT_SOURCECOMPUTERNAME, PARAMCHAR, FIELD_OUT_SOURCECOMPUTERNAME, FIELD_OUT_SOURCEACTIONTIME, PARAMCHAR, FIELD_OUT_SOURCEACTIONTIME,
				"needtosync", PARAMCHAR, "needtosync", FIELD_STARTTIME2, PARAMCHAR, FIELD_STARTTIME2)

		cmd = New SqlTransactionCommand(session.Transaction, _provider, Query)
		' Used only in the WHERE clause here: it picks which open row to close, and starttime2
		' itself is not changed.
		cmd.AddNamedParameter(FIELD_STARTTIME2, vo.LoginTime.Value)
		cmd.AddNamedParameter(FIELD_ENDTIME, vo.LogoutTime.Value)
		cmd.AddNamedParameter(FIELD_HOSTID, vo.Host.ID.Number)

		cmd.AddNamedParameter(FIELD_OUT_SOURCEID, vo.CheckOutSource.SourceID)
		cmd.AddNamedParameter(FIELD_OUT_SOURCEUSERNAME, vo.CheckOutSource.FullUserName)
		cmd.AddNamedParameter(FIELD_OUT_SOURCECOMPUTERNAME, vo.CheckOutSource.ComputerName)
		cmd.AddNamedParameter(FIELD_OUT_SOURCEACTIONTIME, vo.CheckOutSource.ActionTime.Value)
		cmd.AddNamedParameter("needtosync", 1, DbType.Int16)

		cmd.QueryText = Query

		updatedByDefault = cmd.ExecuteNonQuery()

	End Sub

	''' <summary>
	''' Moves the login of the host's open presence rows forward. Only rows that started today or
	''' later, still have no endtime and began before the new LoginTime get the new starttime2 and
	''' check-in source.
	''' </summary>
	Public Sub UpdateLogInLastOccasionsByHost(ByVal session As ServiceSession, ByVal vo As VisitOccasion) Implements IVisitOccasionServices.UpdateLogInLastOccasionsByHost

		Dim Query As String = String.Empty
		Dim cmd As SqlTransactionCommand
		Dim updatedByDefault As Int32 = Nothing

		' Placeholders 19 to 22 expand to "Convert(Date,starttime2) >= Convert(Date,Getdate()) AND
		' starttime2 < @starttime2". The same parameter therefore serves as the new value in SET
		' and as the bound in WHERE.
		Query = String.Format("UPDATE {0} SET 
                                                        {1} = {2}{3}, 
                                                        {4} = {5}{6},
                                                        {7} = {8}{9},
                                                        {10} = {11}{12},
                                                        {13} = {14}{15},
                                                        {16}  = {17}{18} 
                                      WHERE [hostid] = @hostid 
                                        AND endtime Is NULL 
                                        AND Convert(Date,{19}) >= Convert(Date,Getdate())
                                        AND {20} < {21}{22}
                                        AND visitorid = 0 ",
				TABLE_NAME, FIELD_STARTTIME2, PARAMCHAR, FIELD_STARTTIME2, FIELD_IN_SOURCEID, PARAMCHAR, FIELD_IN_SOURCEID, FIELD_IN_SOURCEUSERNAME, PARAMCHAR, FIELD_IN_SOURCEUSERNAME,
				FIELD_IN_SOURCECOMPUTERNAME, PARAMCHAR, FIELD_IN_SOURCECOMPUTERNAME, FIELD_IN_SOURCEACTIONTIME, PARAMCHAR, FIELD_IN_SOURCEACTIONTIME,
				"needtosync", PARAMCHAR, "needtosync", FIELD_STARTTIME2, FIELD_STARTTIME2, PARAMCHAR, FIELD_STARTTIME2)

		cmd = New SqlTransactionCommand(session.Transaction, _provider, Query)
		cmd.AddNamedParameter(FIELD_STARTTIME2, vo.LoginTime.Value)
		cmd.AddNamedParameter(FIELD_HOSTID, vo.Host.ID.Number)

		cmd.AddNamedParameter(FIELD_IN_SOURCEID, vo.CheckInSource.SourceID)
		cmd.AddNamedParameter(FIELD_IN_SOURCEUSERNAME, vo.CheckInSource.FullUserName)
		cmd.AddNamedParameter(FIELD_IN_SOURCECOMPUTERNAME, vo.CheckInSource.ComputerName)
		cmd.AddNamedParameter(FIELD_IN_SOURCEACTIONTIME, vo.CheckInSource.ActionTime.Value)
		cmd.AddNamedParameter("needtosync", 1, DbType.Int16)

		cmd.QueryText = Query

		updatedByDefault = cmd.ExecuteNonQuery()

	End Sub

	''' <summary>
	''' Records a visit's sign-out on one row: endtime, the check-out source, that source's UTC
	''' offset in ticks and the sync flag. Any other row count than one throws.
	''' </summary>
	Public Sub UpdateLogOut(ByVal session As ServiceSession, ByVal vo As VisitOccasion) Implements IVisitOccasionServices.UpdateLogOut

		Dim Query As String = String.Empty
		Dim cmd As SqlTransactionCommand
		Dim updatedByDefault As Int32 = Nothing

		Query = String.Format("UPDATE {0} SET 
                                              {1} = {2}{3},
                                              {4} = {5}{6},
                                              {7} = {8}{9},
                                              {10} = {11}{12},
                                              {13} = {14}{15},
                                              {16} = {17}{18},
                                              {19}  = {20}{21} 
                          WHERE {22} = {23}{24}",
				TABLE_NAME, FIELD_ENDTIME, PARAMCHAR, FIELD_ENDTIME, FIELD_OUT_SOURCEID, PARAMCHAR, FIELD_OUT_SOURCEID, FIELD_OUT_SOURCEUSERNAME, PARAMCHAR, FIELD_OUT_SOURCEUSERNAME,
				FIELD_OUT_SOURCECOMPUTERNAME, PARAMCHAR, FIELD_OUT_SOURCECOMPUTERNAME, FIELD_OUT_SOURCEACTIONTIME, PARAMCHAR, FIELD_OUT_SOURCEACTIONTIME, FIELD_OUT_SOURCE_UTCTIMESPAN, PARAMCHAR, FIELD_OUT_SOURCE_UTCTIMESPAN,
				"needtosync", PARAMCHAR, "needtosync", "id", PARAMCHAR, "id")

		cmd = New SqlTransactionCommand(session.Transaction, _provider, Query)
		cmd.AddNamedParameter(FIELD_ENDTIME, vo.LogoutTime.Value)
		cmd.AddNamedParameter("id", vo.ID.Number)

		cmd.AddNamedParameter(FIELD_OUT_SOURCEID, vo.CheckOutSource.SourceID)
		cmd.AddNamedParameter(FIELD_OUT_SOURCEUSERNAME, vo.CheckOutSource.FullUserName)
		cmd.AddNamedParameter(FIELD_OUT_SOURCECOMPUTERNAME, vo.CheckOutSource.ComputerName)
		cmd.AddNamedParameter(FIELD_OUT_SOURCEACTIONTIME, vo.CheckOutSource.ActionTime)

		' The offset comes from this machine's time zone at the action time. In a zone one hour
		' ahead of UTC, that is 3600 s × 10,000,000 ticks/s = 36,000,000,000. With no action time,
		' a typed Int64 null is bound so the placeholder still exists.
		If vo.CheckOutSource.ActionTime.HasValue Then
			cmd.AddNamedParameter(FIELD_OUT_SOURCE_UTCTIMESPAN, TimeZone.CurrentTimeZone.GetUtcOffset(vo.CheckOutSource.ActionTime.Value).Ticks)
		Else
			cmd.AddNamedParameter(FIELD_OUT_SOURCE_UTCTIMESPAN, Nothing, DbType.Int64)
		End If

		cmd.AddNamedParameter("needtosync", 1, DbType.Int16)

		cmd.QueryText = Query

		updatedByDefault = cmd.ExecuteNonQuery()

		If updatedByDefault <> 1 Then
			Throw New SqlNotAffectedException
		End If

	End Sub

	''' <summary>
	''' Signs out many visits in one statement. LogoutTime and ValidToTime are SQL fragments placed
	''' straight into the text, and the DateTime arguments are used only when their fragment is a
	''' parameter reference. An empty ocString skips the call entirely.
	''' </summary>
	Public Sub CheckOutBulk(ByVal session As ServiceSession, ByVal LogoutTime As String, ByVal logoutTimeValue As DateTime, ByVal ValidToTime As String, ByVal validToTimeValue As DateTime, ByVal CheckOutSource As VisitOccasion.SourceInfo, ByVal ocString As String, ByVal staffMessage As String) Implements IVisitOccasionServices.CheckOutBulk

		If ocString <> String.Empty Then

			Dim Query As String = String.Empty
			Dim cmd As SqlTransactionCommand

			' The endtime value is whatever text LogoutTime holds. Every other column on this line
			' is bound through a parameter.
			Query = "UPDATE visitoccasion SET [endtime]=" + LogoutTime + ",[outsourceid]=@outsourceid,[outsourceusername]=@outsourceusername,[outsourcecomputername]=@outsourcecomputername,[outsourceactiontime]= @outsourceactiontime,[outsourceutctimespan]= @outsourceutctimespan,[needtosync] = @needtosync"

			' An empty ValidToTime leaves vaildtotime unchanged on the affected rows.
			If ValidToTime <> String.Empty Then
				Query = Query + ", [vaildtotime]=" + ValidToTime
			End If

			Query = Query + " WHERE id IN(" + ToIdList(ocString) + ")"

			cmd = New SqlTransactionCommand(session.Transaction, _provider, Query)

			' Only a fragment that starts with "@" gets a value. It must read "@endtime", because
			' the parameter is named after FIELD_ENDTIME; any other text is used as SQL as it
			' stands.
			If LogoutTime.StartsWith(PARAMCHAR) Then
				cmd.AddNamedParameter(FIELD_ENDTIME, logoutTimeValue)
			End If

			cmd.AddNamedParameter(FIELD_OUT_SOURCEID, CheckOutSource.SourceID)
			cmd.AddNamedParameter(FIELD_OUT_SOURCEUSERNAME, CheckOutSource.FullUserName)
			cmd.AddNamedParameter(FIELD_OUT_SOURCECOMPUTERNAME, CheckOutSource.ComputerName)
			cmd.AddNamedParameter(FIELD_OUT_SOURCEACTIONTIME, CheckOutSource.ActionTime)

			If CheckOutSource.ActionTime.HasValue Then
				cmd.AddNamedParameter(FIELD_OUT_SOURCE_UTCTIMESPAN, TimeZone.CurrentTimeZone.GetUtcOffset(CheckOutSource.ActionTime.Value).Ticks)
			Else
				cmd.AddNamedParameter(FIELD_OUT_SOURCE_UTCTIMESPAN, Nothing, DbType.Int64)
			End If

			' Same rule for the valid-to fragment: only "@vaildtotime" matches this parameter
			' name. An empty string does not start with "@", so no value is bound.
			If ValidToTime.StartsWith(PARAMCHAR) Then
				cmd.AddNamedParameter(FIELD_VALIDTOTIME, validToTimeValue)
			End If
			cmd.AddNamedParameter("needtosync", 1, DbType.Int16)

			cmd.QueryText = Query

			cmd.ExecuteNonQuery()

		End If

	End Sub

	''' <summary>
	''' Copies the listed live rows into history in one INSERT ... SELECT. An empty ocString does
	''' nothing.
	''' </summary>
	Public Sub StampHistoryBulk(ByVal session As ServiceSession, ByVal ocString As String) Implements IVisitOccasionServices.StampHistoryBulk

		If ocString <> String.Empty Then

			Dim Query As String = String.Empty
			Dim cmd As SqlTransactionCommand

			' The live [id] is selected into [visitoccasionid], so every snapshot points back to
			' its visit. Columns not in both lists, such as pincode, visitorbadgeid or
			' dontshowatweb, are not copied.
			Query = String.Format("INSERT INTO [visitoccasionhistory]
                          ([visitoccasionid], [visitorid], [hostid], [endtime], [imagesnapshot], [sourceid], [sourceusername],
                          [sourcecomputername], [udftext1], [udftext2], [udftext3], [udflistvalueid1], [udflistvalueid2], [udflistvalueid3],
                          [outsourceid], [outsourceusername], [outsourcecomputername], [sourceactiontime], [outsourceactiontime], [starttime], [starttime2],
                          [preebookvisitdate], [surveyfailuretext], [surveyresultbadgetext], [vaildtotime], [wifipassword], 
                          [wifiusername], [Building], [Room], [MeetingName], [BookedBy], [locationid], [prebookconfirmid], [isvalidated], [groupvisitid],
                          [IssendnotificationtoHost], [extcode], [staffLogoutmessage], [insourceutctimespan], [outsourceutctimespan], [smssentto], [mailsentto], 
                          [isbadgeprinted], [groupname], [gdprstate], [gdprdatetime], [gdprdeletedays], [createdby])
                  SELECT [id], [visitorid], [hostid], [endtime], [imagesnapshot], [sourceid], [sourceusername], 
                          [sourcecomputername], [udftext1], [udftext2], [udftext3], [udflistvalueid1], [udflistvalueid2], [udflistvalueid3],
                          [outsourceid], [outsourceusername], [outsourcecomputername], [sourceactiontime], [outsourceactiontime], [starttime], [starttime2],
                          [preebookvisitdate], [surveyfailuretext], [surveyresultbadgetext], [vaildtotime], [wifipassword],
                          [wifiusername], [Building], [Room], [MeetingName], [BookedBy], [locationid], [prebookconfirmid], [isvalidated], [groupvisitid],
                          [IssendnotificationtoHost], [extcode], [staffLogoutmessage], [insourceutctimespan], [outsourceutctimespan], [smssentto], [mailsentto],
                          [isbadgeprinted], [groupname], [gdprstate], [gdprdatetime], [gdprdeletedays], [createdby]
                    FROM [visitoccasion]
                    WHERE [id] IN({0})", ToIdList(ocString))

			cmd = New SqlTransactionCommand(session.Transaction, _provider, Query)
			cmd.QueryText = Query
			cmd.ExecuteNonQuery()

		End If

	End Sub

	''' <summary>
	''' Looks for a pending booking of the same host and meeting at the same minute. The returned
	''' Long is the first column of the first matching row, with 0 as the fallback when no row
	''' matches.
	''' </summary>
	Public Function GetTodayTempVisitOccasion(ByVal session As ServiceSession, ByVal hostID As Long, ByVal prebookdate As DateTime, ByVal mettingname As String) As Long Implements IVisitOccasionServices.GetTodayTempVisitOccasion

		Dim getOptions As New GetListOptions
		Dim tempoccasionCount As Int64
		Dim Query As String = String.Empty

		' Both DATEDIFF tests must be 0. Bookings at 10:05 and 10:05:40 match, while 10:05 and
		' 10:06 differ by one minute boundary and do not.
		Query = "SELECT * FROM [tempvisitoccasion] WHERE hostid = @hostid and datediff(day,preebookvisitdate,@preebookvisitdate)=0 and datediff(minute,preebookvisitdate,@preebookvisitdate)=0 and meetingName=@meetingName"

		Dim cmd As SqlTransactionCommand = New SqlTransactionCommand(session.Transaction, _provider)
		cmd.QueryText = Query

		cmd.AddNamedParameter(FIELD_HOSTID, hostID)
		cmd.AddNamedParameter(FIELD_PREBOOKVISITDATE, prebookdate)
		cmd.AddNamedParameter("meetingName", mettingname)

		tempoccasionCount = cmd.ExecuteScalarInt64(0)

		Return tempoccasionCount

	End Function

	''' <summary>
	''' Purges old pending bookings and then records a new one, both in the caller's transaction.
	''' </summary>
	Public Sub SaveTempVisitOccasion(ByVal session As ServiceSession, ByVal hostid As Long, ByVal prebookdate As DateTime, ByVal mettingname As String) Implements IVisitOccasionServices.SaveTempVisitOccasion

		Dim Query As String = String.Empty

		Dim cmd As SqlTransactionCommand
		' In SQL Server, subtracting 2 from getdate() goes back two days, so rows booked for more
		' than 48 hours ago are dropped before the insert.
		Query = "Delete from [tempvisitoccasion] where [preebookvisitdate] < getdate()-2"
		cmd = New SqlTransactionCommand(session.Transaction, _provider, Query)
		cmd.QueryText = Query
		cmd.ExecuteNonQuery()
		Query = String.Empty
		' Adds the booking with the same three values GetTodayTempVisitOccasion matches on. A
		' later call for the same host, minute and meeting therefore finds it.
		Query = "INSERT INTO [tempvisitoccasion] ([hostid],[preebookvisitdate],[meetingName]) Values (@hostid , @preebookvisitdate , @meetingName)"
		Dim commd As SqlTransactionCommand = New SqlTransactionCommand(session.Transaction, _provider, Query)
		commd.QueryText = Query
		commd.AddNamedParameter(FIELD_HOSTID, hostid)
		commd.AddNamedParameter(FIELD_PREBOOKVISITDATE, prebookdate)
		commd.AddNamedParameter("meetingName", mettingname)
		commd.ExecuteNonQuery()

	End Sub


	''' <summary>
	''' Turns one row into a fresh sign-in. Login and check-in action times come from this machine's
	''' clock, and the prebooked date, endtime and all check-out fields are cleared. Location and
	''' parking response come from vo. Any row count other than one throws.
	''' </summary>
	Public Sub UpdateLogIn(ByVal session As ServiceSession, ByVal vo As VisitOccasion) Implements IVisitOccasionServices.UpdateLogIn
		Dim Query As String = String.Empty
		Dim cmd As SqlTransactionCommand

		Query = String.Format("UPDATE {0} Set 
                                              {1} = {2}{3},
                                              {4} = {5}{6},
                                              {7} = {8}{9},
                                              {10} = {11}{12},
                                              {13} = {14}{15},
                                              {16} = {17}{18},
                                              {19} = {20}{21},
                                              {22} = {23}{24},
                                              {25} = {26}{27},
                                              {28} = {29}{30},
                                              {31} = {32}{33},
                                              {34} = {35}{36},
                                              {37} = {38}{39},
                                              {40} = {41}{42},
                                              {43}  = {44}{45} 
                          WHERE  {46} = {47}{48}",
				TABLE_NAME, FIELD_IN_SOURCEID, PARAMCHAR, FIELD_IN_SOURCEID, FIELD_IN_SOURCEUSERNAME, PARAMCHAR, FIELD_IN_SOURCEUSERNAME, FIELD_IN_SOURCECOMPUTERNAME,
				PARAMCHAR, FIELD_IN_SOURCECOMPUTERNAME, FIELD_IN_SOURCEACTIONTIME, PARAMCHAR, FIELD_IN_SOURCEACTIONTIME, FIELD_IN_SOURCE_UTCTIMESPAN, PARAMCHAR, FIELD_IN_SOURCE_UTCTIMESPAN,
				FIELD_STARTTIME2, PARAMCHAR, FIELD_STARTTIME2, FIELD_PREBOOKVISITDATE, PARAMCHAR, FIELD_PREBOOKVISITDATE, FIELD_ENDTIME, PARAMCHAR, FIELD_ENDTIME,
				FIELD_OUT_SOURCEID, PARAMCHAR, FIELD_OUT_SOURCEID, FIELD_OUT_SOURCEUSERNAME, PARAMCHAR, FIELD_OUT_SOURCEUSERNAME, FIELD_OUT_SOURCECOMPUTERNAME, PARAMCHAR, FIELD_OUT_SOURCECOMPUTERNAME,
				FIELD_OUT_SOURCEACTIONTIME, PARAMCHAR, FIELD_OUT_SOURCEACTIONTIME, FIELD_LOCATIONID, PARAMCHAR, FIELD_LOCATIONID, FIELD_PARKINGTICKETRESPONSE, PARAMCHAR, FIELD_PARKINGTICKETRESPONSE,
				"needtosync", PARAMCHAR, "needtosync", "id", PARAMCHAR, "id")

		cmd = New SqlTransactionCommand(session.Transaction, _provider, Query)
		cmd.AddNamedParameter("id", vo.ID.Number)

		' SourceID is stored in lower case, so later lookups by check-in source see a single form.
		cmd.AddNamedParameter(FIELD_IN_SOURCEID, vo.CheckInSource.SourceID.ToLower())
		cmd.AddNamedParameter(FIELD_IN_SOURCEUSERNAME, vo.CheckInSource.FullUserName)
		cmd.AddNamedParameter(FIELD_IN_SOURCECOMPUTERNAME, vo.CheckInSource.ComputerName)
		' DateTime.Now is read separately for the action time, the offset and starttime2, so these
		' values can differ by a few ticks.
		cmd.AddNamedParameter(FIELD_IN_SOURCEACTIONTIME, DateTime.Now)

		cmd.AddNamedParameter(FIELD_IN_SOURCE_UTCTIMESPAN, TimeZone.CurrentTimeZone.GetUtcOffset(DateTime.Now).Ticks)
		cmd.AddNamedParameter(FIELD_STARTTIME2, DateTime.Now)
		' An empty NullableDate binds as no date, which clears the booking date. This moves the
		' row out of the prebooked scopes and into the signed-in filters.
		cmd.AddNamedParameter(FIELD_PREBOOKVISITDATE, New NullableDate)
		cmd.AddNamedParameter(FIELD_ENDTIME, New NullableDate)

		cmd.AddNamedParameter(FIELD_OUT_SOURCEID, String.Empty)
		cmd.AddNamedParameter(FIELD_OUT_SOURCEUSERNAME, String.Empty)
		cmd.AddNamedParameter(FIELD_OUT_SOURCECOMPUTERNAME, String.Empty)
		cmd.AddNamedParameter(FIELD_OUT_SOURCEACTIONTIME, New NullableDate)

		cmd.AddNamedParameter(FIELD_LOCATIONID, vo.Location.ID.Number)

		cmd.AddNamedParameter(FIELD_PARKINGTICKETRESPONSE, vo.ParkingTicketResponse)

		cmd.AddNamedParameter("needtosync", 1, DbType.Int16)

		cmd.QueryText = Query

		Dim updatedByDefault As Int32 = Nothing

		updatedByDefault = cmd.ExecuteNonQuery()

		If updatedByDefault <> 1 Then
			Throw New SqlNotAffectedException()
		End If
	End Sub

	''' <summary>
	''' Returns the latest endtime any snapshot of the visit recorded, or an empty NullableDate when
	''' none can be read.
	''' </summary>
	Public Function GetEndTimeFromHistory(ByVal session As ServiceSession, ByVal visitorOccassionId As Int64) As NullableDate Implements IVisitOccasionServices.GetEndTimeFromHistory

		Dim command As SqlTransactionCommand
		Dim returnTime As NullableDate
		Dim datetimeResult As Object

		command = New SqlTransactionCommand(session.Transaction, _provider, QUERY_SELECT_ENDTIME_HISTORY)
		command.AddNamedParameter(FIELD_VISITOCCASIONID, visitorOccassionId)
		command.QueryText = QUERY_SELECT_ENDTIME_HISTORY
		datetimeResult = command.ExecuteScalar

		' DirectCast accepts only a boxed DateTime. Anything else the scalar gives, such as a
		' database null, ends in the catch and yields an empty date.
		Try
			returnTime = New NullableDate(DirectCast(datetimeResult, DateTime))
		Catch ex As Exception
			returnTime = New NullableDate
		End Try

		Return returnTime
	End Function

	''' <summary>
	''' Writes the external code on one visit and requires exactly one affected row.
	''' </summary>
	Public Sub SetEXTCode(ByVal session As ServiceSession, ByVal vo As VisitOccasion) Implements IVisitOccasionServices.SetEXTCode

		Dim rowCount As Int32
		Dim cmd As SqlTransactionCommand
		Dim Query As String = String.Empty

		Query = String.Format("UPDATE {0} SET 
                                                {1} = {2}{3},
                                                {4} = {5}{6}
                            WHERE {7} = {8}{9}",
				TABLE_NAME, FIELD_EXTCODE, PARAMCHAR, FIELD_EXTCODE, "needtosync",
				PARAMCHAR, "needtosync", "id", PARAMCHAR, "id")

		cmd = New SqlTransactionCommand(session.Transaction, _provider, Query)
		cmd.AddNamedParameter(FIELD_EXTCODE, vo.EXTCode)
		cmd.AddNamedParameter("id", vo.ID.Number)
		cmd.AddNamedParameter("needtosync", 1, DbType.Int16)

		cmd.QueryText = Query
		rowCount = cmd.ExecuteNonQuery

		If rowCount <> 1 Then
			Throw New SqlNotAffectedException()
		End If

	End Sub

	''' <summary>
	''' Writes the three wifi fields on one visit and requires exactly one affected row.
	''' </summary>
	Public Sub SetWIFIInfo(ByVal session As ServiceSession, ByVal vo As VisitOccasion) Implements IVisitOccasionServices.SetWIFIInfo

		Dim rowCount As Int32
		Dim cmd As SqlTransactionCommand
		Dim Query As String = String.Empty

		' Some parameters are written as literal "@wifiusername" and "@id" and others as PARAMCHAR
		' plus a name. Both forms produce the same text, so the bound names below match.
		Query = String.Format("UPDATE {0} SET 
                                                {1} = {2}{3},
                                                {4} = {5},
                                                {6} = {7}{8},
                                                {9} = {10}{11}
                            WHERE {12} = {13}",
				TABLE_NAME, FIELD_WIFIPASSWORD, PARAMCHAR, FIELD_WIFIPASSWORD, FIELD_WIFIUSERNAME, "@wifiusername", FIELD_WIFIEXTERNALLYID, PARAMCHAR,
				FIELD_WIFIEXTERNALLYID, "needtosync", PARAMCHAR, "needtosync", "id", "@id")

		cmd = New SqlTransactionCommand(session.Transaction, _provider, Query)
		cmd.AddNamedParameter(FIELD_WIFIPASSWORD, vo.WifiPassword)
		cmd.AddNamedParameter(FIELD_WIFIUSERNAME, vo.WifiUserName)
		cmd.AddNamedParameter(FIELD_WIFIEXTERNALLYID, vo.WifiExternallyID)
		cmd.AddNamedParameter("needtosync", 1, DbType.Int16)
		cmd.AddNamedParameter("id", vo.ID.Number)

		cmd.QueryText = Query
		rowCount = cmd.ExecuteNonQuery

		If rowCount <> 1 Then
			Throw New SqlNotAffectedException()
		End If

	End Sub


	''' <summary>
	''' Writes GDPR state and time, plus delete days only when vo has them, so a missing value
	''' leaves gdprdeletedays in the database unchanged instead of clearing it.
	''' </summary>
	Public Sub SetGDPRInfo(ByVal session As ServiceSession, ByVal vo As VisitOccasion) Implements IVisitOccasionServices.SetGDPRInfo

		Dim rowCount As Int32
		Dim cmd As SqlTransactionCommand
		Dim Query As String = String.Empty

		' The two query shapes differ only by the gdprdeletedays assignment. The binding below
		' uses the same HasValue test, so the query text and its parameters stay in step.
		If vo.GDPRDeleteDays.HasValue Then
			Query = String.Format("UPDATE {0} SET 
                                                {1} = {2}{3},
                                                {4} = {5}{6},
                                                {7} = {8}{9},
                                                {10} = {11}{12}
                            WHERE {13} = {14}",
				TABLE_NAME, FIELD_GDPRSTATE, PARAMCHAR, FIELD_GDPRSTATE, FIELD_GDPRDELETEDAYS, PARAMCHAR, FIELD_GDPRDELETEDAYS,
				FIELD_GDPRDATETIME, PARAMCHAR, FIELD_GDPRDATETIME, "needtosync", PARAMCHAR, "needtosync", "id", "@id")
		Else
			Query = String.Format("UPDATE {0} SET 
                                                {1} = {2}{3},
                                                {4} = {5}{6},
                                                {7} = {8}{9}
                            WHERE {10} = {11}",
				TABLE_NAME, FIELD_GDPRSTATE, PARAMCHAR, FIELD_GDPRSTATE, FIELD_GDPRDATETIME, PARAMCHAR, FIELD_GDPRDATETIME,
				"needtosync", PARAMCHAR, "needtosync", "id", "@id")
		End If

		cmd = New SqlTransactionCommand(session.Transaction, _provider, Query)
		cmd.AddNamedParameter(FIELD_GDPRSTATE, vo.GDPRState)
		If vo.GDPRDeleteDays.HasValue Then
			cmd.AddNamedParameter(FIELD_GDPRDELETEDAYS, vo.GDPRDeleteDays)
		End If
		cmd.AddNamedParameter(FIELD_GDPRDATETIME, vo.GDPRDateTime)
		cmd.AddNamedParameter("needtosync", 1, DbType.Int16)
		cmd.AddNamedParameter("id", vo.ID.Number)


		cmd.QueryText = Query
		rowCount = cmd.ExecuteNonQuery

		If rowCount <> 1 Then
			Throw New SqlNotAffectedException()
		End If

	End Sub

	''' <summary>
	''' Writes the card, PIN and access-group fields on one visit and requires exactly one affected
	''' row.
	''' </summary>
	Public Sub SetRCOInfo(ByVal session As ServiceSession, ByVal vo As VisitOccasion) Implements IVisitOccasionServices.SetRCOInfo

		Dim rowCount As Int32
		Dim cmd As SqlTransactionCommand
		Dim Query As String = String.Empty

		Query = String.Format("UPDATE {0} SET 
                                                {1} = {2}{3},
                                                {4} = {5}{6},
                                                {7} = {8}{9},
                                                {10} = {11}{12},
                                                {13} = {14}{15},
                                                {16} = {17}{18}
                            WHERE {19} = {20}",
				TABLE_NAME, FIELD_VISITORRCOPINNUMBER, PARAMCHAR, FIELD_VISITORRCOPINNUMBER, FIELD_VISITORRCOCARDIDENTITY, PARAMCHAR, FIELD_VISITORRCOCARDIDENTITY, FIELD_ISRCOVIRTUALCARD,
				PARAMCHAR, FIELD_ISRCOVIRTUALCARD, FIELD_ACCESSGROUPVISITORID, PARAMCHAR, FIELD_ACCESSGROUPVISITORID, FIELD_ACCESSGROUPVISITORNAME,
				PARAMCHAR, FIELD_ACCESSGROUPVISITORNAME, "needtosync", PARAMCHAR, "needtosync", "id", "@id")

		cmd = New SqlTransactionCommand(session.Transaction, _provider, Query)
		cmd.AddNamedParameter(FIELD_VISITORRCOPINNUMBER, vo.VisitorRcoPinNumber)
		cmd.AddNamedParameter(FIELD_VISITORRCOCARDIDENTITY, vo.VisitorRcoCardIdentity)
		cmd.AddNamedParameter(FIELD_ISRCOVIRTUALCARD, vo.IsRcoVirtualCard)
		cmd.AddNamedParameter(FIELD_ACCESSGROUPVISITORID, vo.AccessGroupVisitorId)
		cmd.AddNamedParameter(FIELD_ACCESSGROUPVISITORNAME, vo.AccessGroupVisitorName)
		cmd.AddNamedParameter("needtosync", 1, DbType.Int16)
		cmd.AddNamedParameter("id", vo.ID.Number)

		cmd.QueryText = Query
		rowCount = cmd.ExecuteNonQuery

		If rowCount <> 1 Then
			Throw New SqlNotAffectedException()
		End If

	End Sub

	''' <summary>
	''' Inserts a full snapshot of vo into history. vo is changed along the way: its identity is
	''' cleared and LoginTimeFirst may be filled, and neither change is undone after the call.
	''' </summary>
	Public Sub StampHistory(ByVal session As ServiceSession, ByVal vo As VisitOccasion) Implements IVisitOccasionServices.StampHistory
		Dim sb As New SqlSaveBOCommand(session.Transaction, _provider, vo, TABLE_NAME_HISTORY)

		' The live id is captured as a parameter before ClearIdentity, so the snapshot still
		' records which visit it came from after vo's own id is cleared.
		sb.AddNamedParameter(FIELD_VISITOCCASIONID, vo.ID.Number)
		vo.ClearIdentity()

		sb.AddNamedParameter(FIELD_HOSTID, vo.Host.ID.Number)
		sb.AddNamedParameter(FIELD_VISITORID, vo.Visitor.ID.Number)

		' First-login time is written only when vo had none, and it is copied from LoginTime.
		' Otherwise starttime is not among the parameters.
		If Not vo.LoginTimeFirst.HasValue Then
			vo.LoginTimeFirst = vo.LoginTime
			sb.AddNamedParameter(FIELD_STARTTIME, vo.LoginTimeFirst)
		End If
		sb.AddNamedParameter(FIELD_STARTTIME2, vo.LoginTime)
		sb.AddNamedParameter(FIELD_ENDTIME, vo.LogoutTime)
		sb.AddNamedParameter(FIELD_IMAGE, vo.ImageSnapshot, DbType.Binary)
		sb.AddNamedParameter(FIELD_IN_SOURCEID, vo.CheckInSource.SourceID)
		sb.AddNamedParameter(FIELD_IN_SOURCEUSERNAME, vo.CheckInSource.FullUserName)
		sb.AddNamedParameter(FIELD_IN_SOURCECOMPUTERNAME, vo.CheckInSource.ComputerName)
		sb.AddNamedParameter(FIELD_IN_SOURCEACTIONTIME, vo.CheckInSource.ActionTime)

		' The offset parameter is added only with an action time. Without one the column is simply
		' left out, unlike UpdateLogOut, which binds a null.
		If vo.CheckInSource.ActionTime.HasValue Then
			sb.AddNamedParameter(FIELD_IN_SOURCE_UTCTIMESPAN, TimeZone.CurrentTimeZone.GetUtcOffset(vo.CheckInSource.ActionTime.Value).Ticks)
		End If

		sb.AddNamedParameter(FIELD_OUT_SOURCEID, vo.CheckOutSource.SourceID)
		sb.AddNamedParameter(FIELD_OUT_SOURCEUSERNAME, vo.CheckOutSource.FullUserName)
		sb.AddNamedParameter(FIELD_OUT_SOURCECOMPUTERNAME, vo.CheckOutSource.ComputerName)
		sb.AddNamedParameter(FIELD_OUT_SOURCEACTIONTIME, vo.CheckOutSource.ActionTime)

		If vo.CheckOutSource.ActionTime.HasValue Then
			sb.AddNamedParameter(FIELD_OUT_SOURCE_UTCTIMESPAN, TimeZone.CurrentTimeZone.GetUtcOffset(vo.CheckOutSource.ActionTime.Value).Ticks)
		End If

		sb.AddNamedParameter(FIELD_PREBOOKVISITDATE, vo.PrebookedTime)
		sb.AddNamedParameter(FIELD_UDFTEXT1, vo.UDFValues.TextValue1)
		sb.AddNamedParameter(FIELD_UDFTEXT2, vo.UDFValues.TextValue2)
		sb.AddNamedParameter(FIELD_UDFTEXT3, vo.UDFValues.TextValue3)
		sb.AddNamedParameter(FIELD_UDFLISTVALUEID1, SafeListValueID(vo.UDFValues.ListValue1))
		sb.AddNamedParameter(FIELD_UDFLISTVALUEID2, SafeListValueID(vo.UDFValues.ListValue2))
		sb.AddNamedParameter(FIELD_UDFLISTVALUEID3, SafeListValueID(vo.UDFValues.ListValue3))
		sb.AddNamedParameter(FIELD_SURVEYFAILURETEXT, vo.SurveyFailureText)
		sb.AddNamedParameter(FIELD_SURVEYRESULTBADGETEXT, vo.SurveyResultBadgeText)
		sb.AddNamedParameter(FIELD_VALIDTOTIME, vo.ValidToTime)
		sb.AddNamedParameter(FIELD_WIFIPASSWORD, vo.WifiPassword)
		sb.AddNamedParameter(FIELD_WIFIUSERNAME, vo.WifiUserName)
		sb.AddNamedParameter(FIELD_WIFIEXTERNALLYID, vo.WifiExternallyID)

		' visitor-host fields
		sb.AddNamedParameter(FIELD_BUILDING, vo.Building)
		sb.AddNamedParameter(FIELD_ROOM, vo.Room)
		sb.AddNamedParameter(FIELD_MEETINGNAME, vo.MeetingName)
		sb.AddNamedParameter(FIELD_BOOKEDBY, vo.BookedBy)

		sb.AddNamedParameter(FIELD_LOCATIONID, vo.Location.ID.Number)
		sb.AddNamedParameter(FIELD_PREBOOKCONFIRMID, vo.PrebookConfirmID)
		sb.AddNamedParameter(FIELD_ISVALIDATED, vo.IsValidated)
		sb.AddNamedParameter(FIELD_GROUPVISITID, vo.GroupVisitID)
		sb.AddNamedParameter(FIELD_ISSENDNOTIFICATIONTOHOST, vo.IsSendNotificationToHost)
		sb.AddNamedParameter(FIELD_EXTCODE, vo.EXTCode)
		sb.AddNamedParameter(FIELD_STAFFLOGOUTMESSAGE, vo.StaffLogoutMessage)
		sb.AddNamedParameter(FIELD_SMSTOHOST, vo.SMSToHost)
		sb.AddNamedParameter(FIELD_EMAILTOHOST, vo.EmailToHost)
		sb.AddNamedParameter(FIELD_ISBADGEPRINTED, vo.IsBadgePrinted)
		sb.AddNamedParameter(FIELD_GROUPNAME, vo.GroupName)
		sb.AddNamedParameter(FIELD_GDPRSTATE, vo.GDPRState)
		sb.AddNamedParameter(FIELD_GDPRDATETIME, vo.GDPRDateTime)
		sb.AddNamedParameter(FIELD_GDPRDELETEDAYS, vo.GDPRDeleteDays, DbType.Int64)
		sb.AddNamedParameter(FIELD_VISITORRCOPINNUMBER, vo.VisitorRcoPinNumber)
		'access group
		sb.AddNamedParameter(FIELD_ACCESSGROUPVISITORID, vo.AccessGroupVisitorId)
		sb.AddNamedParameter(FIELD_ACCESSGROUPVISITORNAME, vo.AccessGroupVisitorName)

		sb.AddNamedParameter(FIELD_CREATEDBY, vo.CreatedBy.ID.Number)

		sb.Execute()

	End Sub


	''' <summary>
	''' Writes the same snapshot as StampHistory but without endtime, and gives vo back its live id
	''' afterwards. Save calls it for visits that have no logout time yet.
	''' </summary>
	Public Sub SaveLocationHistory(ByVal session As ServiceSession, ByVal vo As VisitOccasion) Implements IVisitOccasionServices.SaveLocationHistory
		' Kept so that the live id can be restored once the history insert has used vo with its
		' identity cleared.
		Dim liveId As Long = vo.ID.Number
		Dim sb As New SqlSaveBOCommand(session.Transaction, _provider, vo, TABLE_NAME_HISTORY)

		sb.AddNamedParameter(FIELD_VISITOCCASIONID, vo.ID.Number)
		vo.ClearIdentity()

		sb.AddNamedParameter(FIELD_HOSTID, vo.Host.ID.Number)
		sb.AddNamedParameter(FIELD_VISITORID, vo.Visitor.ID.Number)

		If Not vo.LoginTimeFirst.HasValue Then
			vo.LoginTimeFirst = vo.LoginTime
			sb.AddNamedParameter(FIELD_STARTTIME, vo.LoginTimeFirst)
		End If
		sb.AddNamedParameter(FIELD_STARTTIME2, vo.LoginTime)
		sb.AddNamedParameter(FIELD_IMAGE, vo.ImageSnapshot, DbType.Binary)
		sb.AddNamedParameter(FIELD_IN_SOURCEID, vo.CheckInSource.SourceID)
		sb.AddNamedParameter(FIELD_IN_SOURCEUSERNAME, vo.CheckInSource.FullUserName)
		sb.AddNamedParameter(FIELD_IN_SOURCECOMPUTERNAME, vo.CheckInSource.ComputerName)
		sb.AddNamedParameter(FIELD_IN_SOURCEACTIONTIME, vo.CheckInSource.ActionTime)

		If vo.CheckInSource.ActionTime.HasValue Then
			sb.AddNamedParameter(FIELD_IN_SOURCE_UTCTIMESPAN, TimeZone.CurrentTimeZone.GetUtcOffset(vo.CheckInSource.ActionTime.Value).Ticks)
		End If

		sb.AddNamedParameter(FIELD_OUT_SOURCEID, vo.CheckOutSource.SourceID)
		sb.AddNamedParameter(FIELD_OUT_SOURCEUSERNAME, vo.CheckOutSource.FullUserName)
		sb.AddNamedParameter(FIELD_OUT_SOURCECOMPUTERNAME, vo.CheckOutSource.ComputerName)
		sb.AddNamedParameter(FIELD_OUT_SOURCEACTIONTIME, vo.CheckOutSource.ActionTime)

		If vo.CheckOutSource.ActionTime.HasValue Then
			sb.AddNamedParameter(FIELD_OUT_SOURCE_UTCTIMESPAN, TimeZone.CurrentTimeZone.GetUtcOffset(vo.CheckOutSource.ActionTime.Value).Ticks)
		End If

		sb.AddNamedParameter(FIELD_PREBOOKVISITDATE, vo.PrebookedTime)
		sb.AddNamedParameter(FIELD_UDFTEXT1, vo.UDFValues.TextValue1)
		sb.AddNamedParameter(FIELD_UDFTEXT2, vo.UDFValues.TextValue2)
		sb.AddNamedParameter(FIELD_UDFTEXT3, vo.UDFValues.TextValue3)
		sb.AddNamedParameter(FIELD_UDFLISTVALUEID1, SafeListValueID(vo.UDFValues.ListValue1))
		sb.AddNamedParameter(FIELD_UDFLISTVALUEID2, SafeListValueID(vo.UDFValues.ListValue2))
		sb.AddNamedParameter(FIELD_UDFLISTVALUEID3, SafeListValueID(vo.UDFValues.ListValue3))
		sb.AddNamedParameter(FIELD_SURVEYFAILURETEXT, vo.SurveyFailureText)
		sb.AddNamedParameter(FIELD_SURVEYRESULTBADGETEXT, vo.SurveyResultBadgeText)
		sb.AddNamedParameter(FIELD_VALIDTOTIME, vo.ValidToTime)
		sb.AddNamedParameter(FIELD_WIFIPASSWORD, vo.WifiPassword)
		sb.AddNamedParameter(FIELD_WIFIUSERNAME, vo.WifiUserName)
		sb.AddNamedParameter(FIELD_WIFIEXTERNALLYID, vo.WifiExternallyID)

		' visitor-host fields
		sb.AddNamedParameter(FIELD_BUILDING, vo.Building)
		sb.AddNamedParameter(FIELD_ROOM, vo.Room)
		sb.AddNamedParameter(FIELD_MEETINGNAME, vo.MeetingName)
		sb.AddNamedParameter(FIELD_BOOKEDBY, vo.BookedBy)

		sb.AddNamedParameter(FIELD_LOCATIONID, vo.Location.ID.Number)
		sb.AddNamedParameter(FIELD_PREBOOKCONFIRMID, vo.PrebookConfirmID)
		sb.AddNamedParameter(FIELD_ISVALIDATED, vo.IsValidated)
		sb.AddNamedParameter(FIELD_GROUPVISITID, vo.GroupVisitID)
		sb.AddNamedParameter(FIELD_ISSENDNOTIFICATIONTOHOST, vo.IsSendNotificationToHost)
		sb.AddNamedParameter(FIELD_EXTCODE, vo.EXTCode)
		sb.AddNamedParameter(FIELD_STAFFLOGOUTMESSAGE, vo.StaffLogoutMessage)
		sb.AddNamedParameter(FIELD_SMSTOHOST, vo.SMSToHost)
		sb.AddNamedParameter(FIELD_EMAILTOHOST, vo.EmailToHost)
		sb.AddNamedParameter(FIELD_ISBADGEPRINTED, vo.IsBadgePrinted)
		sb.AddNamedParameter(FIELD_GROUPNAME, vo.GroupName)
		sb.AddNamedParameter(FIELD_VISITORRCOPINNUMBER, vo.VisitorRcoPinNumber)
		sb.AddNamedParameter(FIELD_GDPRSTATE, vo.GDPRState)
		sb.AddNamedParameter(FIELD_GDPRDATETIME, vo.GDPRDateTime)
		sb.AddNamedParameter(FIELD_GDPRDELETEDAYS, vo.GDPRDeleteDays, DbType.Int64)
		sb.AddNamedParameter(FIELD_CREATEDBY, vo.CreatedBy.ID.Number)
		sb.AddNamedParameter(FIELD_ACCESSGROUPVISITORID, vo.AccessGroupVisitorId)
		sb.AddNamedParameter(FIELD_ACCESSGROUPVISITORNAME, vo.AccessGroupVisitorName)

		sb.Execute()
		' Only the Number is put back. Anything else ClearIdentity reset on vo stays as it is.
		vo.ID.Number = liveId
	End Sub

	''' <summary>
	''' Saves the live row through the save command, then reads back its UniqueGUID, then snapshots
	''' to history when the visit is still open. The read and the snapshot both depend on the id vo
	''' holds after Execute.
	''' </summary>
	Public Sub Save(ByVal session As ServiceSession, ByVal vo As VisitOccasion) Implements IVisitOccasionServices.Save

		Dim sb As New SqlSaveBOCommand(session.Transaction, _provider, vo, TABLE_NAME)

		sb.AddNamedParameter(FIELD_HOSTID, vo.Host.ID.Number)
		sb.AddNamedParameter(FIELD_VISITORID, vo.Visitor.ID.Number)

		' As in the history writers, starttime is sent only the first time, when LoginTimeFirst is
		' taken from LoginTime. A later save leaves the stored first login alone.
		If Not vo.LoginTimeFirst.HasValue Then
			vo.LoginTimeFirst = vo.LoginTime
			sb.AddNamedParameter(FIELD_STARTTIME, vo.LoginTimeFirst)
		End If
		sb.AddNamedParameter(FIELD_STARTTIME2, vo.LoginTime)
		sb.AddNamedParameter(FIELD_ENDTIME, vo.LogoutTime)
		sb.AddNamedParameter(FIELD_IMAGE, vo.ImageSnapshot, DbType.Binary)
		sb.AddNamedParameter(FIELD_IN_SOURCEID, vo.CheckInSource.SourceID)
		sb.AddNamedParameter(FIELD_IN_SOURCEUSERNAME, vo.CheckInSource.FullUserName)
		sb.AddNamedParameter(FIELD_IN_SOURCECOMPUTERNAME, vo.CheckInSource.ComputerName)
		sb.AddNamedParameter(FIELD_IN_SOURCEACTIONTIME, vo.CheckInSource.ActionTime)

		If vo.CheckInSource.ActionTime.HasValue Then
			sb.AddNamedParameter(FIELD_IN_SOURCE_UTCTIMESPAN, TimeZone.CurrentTimeZone.GetUtcOffset(vo.CheckInSource.ActionTime.Value).Ticks)
		End If

		sb.AddNamedParameter(FIELD_OUT_SOURCEID, vo.CheckOutSource.SourceID)
		sb.AddNamedParameter(FIELD_OUT_SOURCEUSERNAME, vo.CheckOutSource.FullUserName)
		sb.AddNamedParameter(FIELD_OUT_SOURCECOMPUTERNAME, vo.CheckOutSource.ComputerName)
		sb.AddNamedParameter(FIELD_OUT_SOURCEACTIONTIME, vo.CheckOutSource.ActionTime)

		If vo.CheckOutSource.ActionTime.HasValue Then
			sb.AddNamedParameter(FIELD_OUT_SOURCE_UTCTIMESPAN, TimeZone.CurrentTimeZone.GetUtcOffset(vo.CheckOutSource.ActionTime.Value).Ticks)
		End If

		sb.AddNamedParameter(FIELD_PREBOOKVISITDATE, vo.PrebookedTime)
		sb.AddNamedParameter(FIELD_UDFTEXT1, vo.UDFValues.TextValue1)
		sb.AddNamedParameter(FIELD_UDFTEXT2, vo.UDFValues.TextValue2)
		sb.AddNamedParameter(FIELD_UDFTEXT3, vo.UDFValues.TextValue3)
		sb.AddNamedParameter(FIELD_UDFLISTVALUEID1, SafeListValueID(vo.UDFValues.ListValue1))
		sb.AddNamedParameter(FIELD_UDFLISTVALUEID2, SafeListValueID(vo.UDFValues.ListValue2))
		sb.AddNamedParameter(FIELD_UDFLISTVALUEID3, SafeListValueID(vo.UDFValues.ListValue3))
		sb.AddNamedParameter(FIELD_SURVEYFAILURETEXT, vo.SurveyFailureText)
		sb.AddNamedParameter(FIELD_SURVEYRESULTBADGETEXT, vo.SurveyResultBadgeText)
		sb.AddNamedParameter(FIELD_VALIDTOTIME, vo.ValidToTime)
		sb.AddNamedParameter(FIELD_BUILDING, vo.Building)
		sb.AddNamedParameter(FIELD_ROOM, vo.Room)
		sb.AddNamedParameter(FIELD_MEETINGNAME, vo.MeetingName)
		sb.AddNamedParameter(FIELD_BOOKEDBY, vo.BookedBy)
		sb.AddNamedParameter(FIELD_DONTSHOWATWEB, vo.DontShowAtWeb)

		sb.AddNamedParameter(FIELD_LOCATIONID, vo.Location.ID.Number)
		sb.AddNamedParameter(FIELD_PREBOOKCONFIRMID, vo.PrebookConfirmID)
		sb.AddNamedParameter(FIELD_ISVALIDATED, vo.IsValidated)
		sb.AddNamedParameter(FIELD_GROUPVISITID, vo.GroupVisitID)
		sb.AddNamedParameter(FIELD_ISSENDNOTIFICATIONTOHOST, vo.IsSendNotificationToHost)
		sb.AddNamedParameter(FIELD_STAFFLOGOUTMESSAGE, vo.StaffLogoutMessage)
		sb.AddNamedParameter(FIELD_SMSTOHOST, vo.SMSToHost)
		sb.AddNamedParameter(FIELD_EMAILTOHOST, vo.EmailToHost)
		sb.AddNamedParameter(FIELD_ISBADGEPRINTED, vo.IsBadgePrinted)
		sb.AddNamedParameter(FIELD_GROUPNAME, vo.GroupName)
		sb.AddNamedParameter(FIELD_GDPRSTATE, vo.GDPRState)
		sb.AddNamedParameter(FIELD_GDPRDATETIME, vo.GDPRDateTime)
		sb.AddNamedParameter(FIELD_GDPRDELETEDAYS, vo.GDPRDeleteDays, DbType.Int64)
		sb.AddNamedParameter(FIELD_CREATEDBY, vo.CreatedBy.ID.Number)
		sb.AddNamedParameter("needtosync", 1, DbType.Int16)

		'cards
		sb.AddNamedParameter(FIELD_VISITORBADGEID, vo.VisitorBadgeID)
		sb.AddNamedParameter(FIELD_VISITORRCOPINNUMBER, vo.VisitorRcoPinNumber)
		sb.AddNamedParameter(FIELD_VISITORRCOCARDIDENTITY, vo.VisitorRcoCardIdentity)
		sb.AddNamedParameter(FIELD_ISRCOVIRTUALCARD, vo.IsRcoVirtualCard)
		sb.AddNamedParameter(FIELD_ACCESSGROUPVISITORID, vo.AccessGroupVisitorId)
		sb.AddNamedParameter(FIELD_ACCESSGROUPVISITORNAME, vo.AccessGroupVisitorName)
		sb.AddNamedParameter(FIELD_PINCODE, vo.PinCode)
		sb.AddNamedParameter(FIELD_PARKINGTICKETRESPONSE, vo.ParkingTicketResponse)
		sb.AddNamedParameter(FIELD_PREBOOKVISITDATEHISTORY, vo.PrebookedHistory)

		' Must run before the GUID read below, which looks up the row by vo.ID.Number.
		sb.Execute()

		' Only a row that is not soft-deleted yields a GUID. Otherwise the fallback Guid.Empty is
		' stored on vo.
		Dim Query As String = String.Format("Select UniqueGUID FROM {0} WHERE isrowdeleted = 0 AND id={1}", TABLE_NAME, vo.ID.Number)
		Dim cmd As SqlTransactionCommand = New SqlTransactionCommand(session.Transaction, _provider, Query)
		vo.ID.UniqueGUID = cmd.ExecuteScalarGUID(Guid.Empty)

		'' History
		If Not vo.LogoutTime.HasValue Then
			' Runs only while LogoutTime is empty, so each save of an open visit adds one
			' snapshot, and a signed-out visit adds none here.
			SaveLocationHistory(session, vo)
		End If

	End Sub

#Region "  GetList  "

	''' <summary>
	''' Checks and normalises a comma-separated id string before it is placed into an IN(...)
	''' clause. Blanks are skipped and each number is rewritten in invariant form, so " 7 ,, 012"
	''' becomes "7,12". Null or empty input returns an empty string.
	''' </summary>
	Private Function ToIdList(ByVal ids As String) As String
		If String.IsNullOrEmpty(ids) Then
			Return String.Empty
		End If
		Dim values As New List(Of String)
		' Splitting on comma only means other separators, such as semicolons, reach TryParse as
		' part of the text and fail.
		For Each part As String In ids.Split(","c)
			Dim text As String = part.Trim()
			If text.Length = 0 Then
				Continue For
			End If
			Dim value As Long
			' NumberStyles.Integer allows surrounding spaces and a leading sign, but no thousands
			' separator or decimal point. "-3" passes, while "1,000" is already split and "1.5"
			' throws.
			If Not Long.TryParse(text, NumberStyles.Integer, CultureInfo.InvariantCulture, value) Then
				Throw New ArgumentException("The id list contains a value that is not a number.", "ids")
			End If
			values.Add(value.ToString(CultureInfo.InvariantCulture))
		Next
		Return String.Join(",", values)
	End Function

	''' <summary>
	''' Turns a missing list value into an empty string, so the UDF list columns get text rather
	''' than a null object.
	''' </summary>
	Private Function SafeListValueID(ByVal value As UserDefinedListValue) As String
		If value Is Nothing Then
			Return String.Empty
		Else
			Return value.ID
		End If
	End Function

	''' <summary>
	''' Sets the select list, or COUNT when getCount is true, and always adds isrowdeleted = 0.
	''' Optional column groups follow the GetHost, GetVisitor, GetImages and GetUDFValues flags, and
	''' GetList reads exactly these groups under the same flags.
	''' </summary>
	Private Sub BuildQueryAddResult(ByVal builder As SqlQuerySelectBuilder, ByVal options As GetListOptions, ByVal getCount As Boolean)

		' A count query skips every field, so the same builder and filters serve GetCount and
		' GetList.
		If getCount Then
			builder.SetSelectCount()
		Else
			'' unique fields
			builder.AddSelectField("id")
			builder.AddSelectField("uniqueGUID")

			'' core fields
			If options.GetHost Then
				builder.AddSelectField(FIELD_HOSTID)
			End If
			If options.GetVisitor Then
				builder.AddSelectField(FIELD_VISITORID)
			End If
			builder.AddSelectField(FIELD_STARTTIME)
			builder.AddSelectField(FIELD_STARTTIME2)
			builder.AddSelectField(FIELD_ENDTIME)

			'''' meta fields
			builder.AddSelectField(FIELD_IN_SOURCEID)
			builder.AddSelectField(FIELD_IN_SOURCEUSERNAME)
			builder.AddSelectField(FIELD_IN_SOURCECOMPUTERNAME)
			builder.AddSelectField(FIELD_IN_SOURCEACTIONTIME)
			builder.AddSelectField(FIELD_IN_SOURCE_UTCTIMESPAN)
			builder.AddSelectField(FIELD_OUT_SOURCEID)
			builder.AddSelectField(FIELD_OUT_SOURCEUSERNAME)
			builder.AddSelectField(FIELD_OUT_SOURCECOMPUTERNAME)
			builder.AddSelectField(FIELD_OUT_SOURCEACTIONTIME)
			builder.AddSelectField(FIELD_OUT_SOURCE_UTCTIMESPAN)

			'''' wifi
			builder.AddSelectField(FIELD_WIFIPASSWORD)
			builder.AddSelectField(FIELD_WIFIUSERNAME)
			builder.AddSelectField(FIELD_WIFIEXTERNALLYID)

			'''' visitor-host fields
			builder.AddSelectField(FIELD_BUILDING)
			builder.AddSelectField(FIELD_ROOM)
			builder.AddSelectField(FIELD_MEETINGNAME)
			builder.AddSelectField(FIELD_BOOKEDBY)

			'''' image
			If options.GetImages Then
				builder.AddSelectField(FIELD_IMAGE)
			End If

			'''' udf
			If options.GetUDFValues Then
				builder.AddSelectField(FIELD_UDFTEXT1)
				builder.AddSelectField(FIELD_UDFTEXT2)
				builder.AddSelectField(FIELD_UDFTEXT3)
				builder.AddSelectField(FIELD_UDFLISTVALUEID1)
				builder.AddSelectField(FIELD_UDFLISTVALUEID2)
				builder.AddSelectField(FIELD_UDFLISTVALUEID3)
			End If

			'''' prebook fields
			builder.AddSelectField(FIELD_PREBOOKVISITDATE)

			'''' survey fields
			builder.AddSelectField(FIELD_SURVEYFAILURETEXT)
			builder.AddSelectField(FIELD_SURVEYRESULTBADGETEXT)

			'''' validtotime
			builder.AddSelectField(FIELD_VALIDTOTIME)

			builder.AddSelectField(FIELD_DONTSHOWATWEB)
			builder.AddSelectField(FIELD_LOCATIONID)
			builder.AddSelectField(FIELD_PREBOOKCONFIRMID)
			builder.AddSelectField(FIELD_ISVALIDATED)
			builder.AddSelectField(FIELD_GROUPVISITID)
			builder.AddSelectField(FIELD_ISSENDNOTIFICATIONTOHOST)
			builder.AddSelectField(FIELD_EXTCODE)
			builder.AddSelectField(FIELD_SMSTOHOST)
			builder.AddSelectField(FIELD_EMAILTOHOST)
			builder.AddSelectField(FIELD_ISBADGEPRINTED)
			builder.AddSelectField(FIELD_VISITORBADGEID)
			builder.AddSelectField(FIELD_VISITORRCOPINNUMBER)
			builder.AddSelectField(FIELD_GROUPNAME)
			builder.AddSelectField(FIELD_GDPRSTATE)
			builder.AddSelectField(FIELD_GDPRDATETIME)
			builder.AddSelectField(FIELD_GDPRDELETEDAYS)
			builder.AddSelectField(FIELD_CREATEDBY)
			builder.AddSelectField(FIELD_ACCESSGROUPVISITORID)
			' The two history filters select from visitoccasionhistory, so these live-table
			' columns are not requested. GetList applies the same test before reading them, and
			' both checks must change together.
			If options.DateFilter = IVisitOccasionServices.DateFilterType.PrebookedHistory OrElse options.DateFilter = IVisitOccasionServices.DateFilterType.DemonstratorHistoryDetele Then

			Else
				builder.AddSelectField(FIELD_ISRCOVIRTUALCARD)
				builder.AddSelectField(FIELD_VISITORRCOCARDIDENTITY)
				builder.AddSelectField(FIELD_PINCODE)
				builder.AddSelectField(FIELD_PARKINGTICKETRESPONSE)
				builder.AddSelectField(FIELD_CONFIRMPREBOOKMSGSENDDATE)
				builder.AddSelectField(FIELD_PREBOOKVISITDATEHISTORY)
			End If
			builder.AddSelectField(FIELD_ACCESSGROUPVISITORNAME)

		End If

		' Added for both count and list, so soft-deleted rows never appear in either.
		builder.AddWhereClause(String.Format("{0} = 0", "isrowdeleted"))

	End Sub

	''' <summary>
	''' Turns options.DateFilter into WHERE clauses and binds any dates they need on cmd. It then
	''' adds the host or visitor row split and the emergency location list, both of which depend on
	''' the filter as well.
	''' </summary>
	Private Sub BuildQueryAddDateFilter(ByVal builder As SqlQuerySelectBuilder, ByVal options As GetListOptions, ByVal cmd As SqlTransactionCommand)

		Select Case options.DateFilter
			' Signed in, not out, and not a booking, so only visits currently on site remain.
			Case IVisitOccasionServices.DateFilterType.CurrentVisit
				builder.AddWhereClause("starttime2 Is Not NULL ")
				builder.AddWhereClause("endtime Is NULL ")
				builder.AddWhereClause("preebookvisitdate Is NULL ")
			Case IVisitOccasionServices.DateFilterType.LoggedInStaff
				' Staff signed in and not out, as the status count takes them; the host-only
				' rows (visitorid 0) come with the LastLoggedInHost scope.
				builder.AddWhereClause("starttime2 Is Not NULL ")
				builder.AddWhereClause("endtime Is NULL ")
				builder.AddWhereClause("preebookvisitdate Is NULL ")
			' Still open and started on today's calendar date, counted by day boundaries and not
			' by 24 hours.
			Case IVisitOccasionServices.DateFilterType.CurrentVisitInToday
				builder.AddWhereClause("endtime Is NULL And  DATEDIFF(day, starttime2, GETDATE())=0")
			' Open visits that started at least one minute boundary ago and whose vaildtotime is
			' already earlier than now, which is the reverse order from the other DATEDIFF calls.
			Case IVisitOccasionServices.DateFilterType.CurrentVisitInTimeRange
				builder.AddWhereClause(" DATEDIFF(minute, starttime2, GETDATE())>0")
				builder.AddWhereClause("endtime Is NULL")
				builder.AddWhereClause("(DATEDIFF(minute, GETDATE(), vaildtotime) < 0)")
			Case IVisitOccasionServices.DateFilterType.HistoricalAll
			Case IVisitOccasionServices.DateFilterType.Today
				' DATEDIFF counts day boundaries from starttime2 to now, so 0 means today and 1,
				' as in Yesterday below, means the day before.
				builder.AddWhereClause("DATEDIFF(day, starttime2, GETDATE())= 0")
				builder.AddWhereClause("preebookvisitdate Is NULL")
			Case IVisitOccasionServices.DateFilterType.Yesterday
				builder.AddWhereClause("DATEDIFF(day, starttime2, GETDATE())=1")
			Case IVisitOccasionServices.DateFilterType.DateRange
				' A result of 0 or less means starttime2 falls on or after the start day, and the
				' next line keeps it on or before the end day. A visit two days after the start
				' gives -2 and is kept.
				builder.AddWhereClause("DATEDIFF(day, starttime2, @filterdatestart)<=0")
				builder.AddWhereClause("DATEDIFF(day, starttime2, @filterdateend)>=0")
				cmd.AddNamedParameter("filterdatestart", options.DateFilterFrom)
				cmd.AddNamedParameter("filterdateend", options.DateFilterTo)
			Case IVisitOccasionServices.DateFilterType.NextDayNotLoggented 'NotLogonCurrentday
				' Visits that started on a day before DateFilterFrom, are still open and are not
				' bookings.
				builder.AddWhereClause("DATEDIFF(day, starttime2, @filterdatestart)>0")
				builder.AddWhereClause("endtime Is NULL ")
				builder.AddWhereClause("preebookvisitdate Is NULL ")
				cmd.AddNamedParameter("filterdatestart", options.DateFilterFrom)
			Case IVisitOccasionServices.DateFilterType.PrebookedDelete 'OlderPrebooked
				' PrebookedOlderDays is joined as text. With 3, bookings made for three or more
				' days before DateFilterFrom match.
				builder.AddWhereClause("DATEDIFF(day, preebookvisitdate, @filterdatestart)>=" & options.PrebookedOlderDays & " And (Not preebookvisitDate Is NULL)")
				cmd.AddNamedParameter("filterdatestart", options.DateFilterFrom)
			Case IVisitOccasionServices.DateFilterType.PrebookConfirmation
				' Rows whose confirmation-message time is today and not later than now.
				' SetDelayMailSent sets that time to one day back, which drops a row from this
				' list.
				builder.AddWhereClause("DATEDIFF(day, ConfirmPreebookMsgSendDate, getdate())=0")
				builder.AddWhereClause("DATEDIFF(minute, ConfirmPreebookMsgSendDate, getdate())>=0 And (Not ConfirmPreebookMsgSendDate Is NULL)")
				builder.AddWhereClause("Not preebookvisitdate Is NULL")
			Case IVisitOccasionServices.DateFilterType.PrebookEmail
				' ismailsent must still be NULL, so once SetMailSent writes 1 the visit leaves
				' this list.
				builder.AddWhereClause("ismailsent Is NULL")
				builder.AddWhereClause("starttime2 Is NULL")
				builder.AddWhereClause("endtime Is NULL")
				builder.AddWhereClause("Not preebookvisitdate Is NULL")
				builder.AddWhereClause("DATEDIFF(minute, @filterdatestart , preebookvisitdate) >=0 ")
				' The window in minutes is (days × 24 + hours) × 60. One day and two hours give
				' 1560, so bookings from DateFilterFrom up to 1560 minutes later match.
				builder.AddWhereClause("DATEDIFF(minute, @filterdatestart , preebookvisitdate) <= " & ((options.SendPrebookMessageDays * 24) + options.SendPrebookMessageHours) * 60)
				cmd.AddNamedParameter("filterdatestart", options.DateFilterFrom)
			Case IVisitOccasionServices.DateFilterType.InValidOccasions
				' Signed in and out but still inside the valid-to time, the same condition as the
				' APrioriValid scope.
				builder.AddWhereClause("(Not starttime2 Is NULL) And (Not endtime Is NULL) And (vaildtotime >  GETDATE())")
			Case IVisitOccasionServices.DateFilterType.PrebookWebEmail
				' Bookings on days in the DateFilterFrom to DateFilterTo range that are still
				' untouched. The last clause also requires the booking day to be exactly
				' SendPrebookMessageDays calendar days after today.
				builder.AddWhereClause("DATEDIFF(day, preebookvisitdate, @filterdatestart)<=0")
				builder.AddWhereClause("DATEDIFF(day, preebookvisitdate, @filterdateend)>=0")
				cmd.AddNamedParameter("filterdatestart", options.DateFilterFrom)
				cmd.AddNamedParameter("filterdateend", options.DateFilterTo)
				builder.AddWhereClause("starttime2 Is NULL")
				builder.AddWhereClause("endtime Is NULL")
				builder.AddWhereClause("Not preebookvisitdate Is NULL")
				builder.AddWhereClause("DATEDIFF(day, cast(GETDATE() As Date), cast (preebookvisitdate As Date)) = " & options.SendPrebookMessageDays)
			Case IVisitOccasionServices.DateFilterType.PrebookedHistory
				' Same day range as DateRange, but only closed visits. BuildSelectListQuery points
				' this filter at the history table.
				builder.AddWhereClause("DATEDIFF(day, starttime2, @filterdatestart)<=0")
				builder.AddWhereClause("DATEDIFF(day, starttime2, @filterdateend)>=0")
				builder.AddWhereClause("Not endtime Is NULL")
				cmd.AddNamedParameter("filterdatestart", options.DateFilterFrom)
				cmd.AddNamedParameter("filterdateend", options.DateFilterTo)
			' Adds no date clause. Its id filters come after this Select, and the query reads the
			' history table.
			Case IVisitOccasionServices.DateFilterType.DemonstratorHistoryDetele
			Case IVisitOccasionServices.DateFilterType.PastPrebooked
				' Bookings whose access-group rights are not yet assigned, with a NULL flag
				' counting as 0. With AccessGroupMeetingMin 30, a booking 10 minutes ahead gives
				' 10 and matches, and one that began an hour ago gives -60 and also matches.
				builder.AddWhereClause("Not preebookvisitdate Is NULL")
				builder.AddWhereClause("Isnull(isassignaccessgrouprightstohost,0) <> 1")
				builder.AddWhereClause("(DATEDIFF(minute, GETDATE(), preebookvisitdate) < @AccessGroupMeetingMin)")
				cmd.AddNamedParameter("AccessGroupMeetingMin", options.AccessGroupMeetingMin)
			Case IVisitOccasionServices.DateFilterType.VirtualCardDelete
				' Closed visits past their valid-to time that still carry a card identity.
				' DeleteVirtualCardRemoveAccessGroupRightFromCard sets that identity to 0, which
				' removes them from this list.
				builder.AddWhereClause("Not endtime Is NULL And vaildtotime <  GETDATE() ")
				builder.AddWhereClause("Isnull(visitorrcocardidentity,0) <> 0")
			Case IVisitOccasionServices.DateFilterType.VirtualCardSignoutMessage
				' The NULL default of 1 means only rows explicitly holding 0 match.
				' UpdateIsSignOutMessage writes 1, which takes them out.
				builder.AddWhereClause("Not endtime Is NULL And vaildtotime=endtime")
				builder.AddWhereClause("Isnull(issignoutmessagesent,1) = 0")
			Case IVisitOccasionServices.DateFilterType.VirtualCardSigninMessage
				' Visits signed in today and still open whose sign-in flag is explicitly 0.
				' UpdateIsSignInMessage writes 1, which takes them out.
				builder.AddWhereClause("Not starttime2 Is NULL ")
				builder.AddWhereClause("endtime Is NULL And DATEDIFF(day, starttime2, GETDATE())=0")
				builder.AddWhereClause("Isnull(issigninmessagesent,1) = 0")
		End Select

		' The history listing filters only by the ids given, each joined as text when above 0. It
		' skips the host or visitor row split and the emergency location list below.
		If options.DateFilter = IVisitOccasionServices.DateFilterType.DemonstratorHistoryDetele Then
			If options.VisitOccasionID > 0 Then
				builder.AddWhereClause("visitoccasionid = " & options.VisitOccasionID)
			End If
			If options.HostID > 0 Then
				builder.AddWhereClause("hostid = " & options.HostID)
			End If
			If options.VisitorID > 0 Then
				builder.AddWhereClause("visitorid = " & options.VisitorID)
			End If
		Else
			' Without WithVisitorHost, rows are split into host presence (visitorid 0) and real
			' visits (visitorid above 0). The date filters named here have no case in the Select
			' above, so these are their only clauses.
			If Not options.WithVisitorHost Then
				' Hosts currently in their room: open host rows that are not bookings.
				If options.DateFilter = IVisitOccasionServices.DateFilterType.InHostRoom Then
					builder.AddWhereClause("visitorid = 0")
					builder.AddWhereClause("endtime Is NULL ")
					builder.AddWhereClause("preebookvisitdate Is NULL ")
				ElseIf options.DateFilter = IVisitOccasionServices.DateFilterType.WhosInHostRoom Then
					' Host rows of any end state, narrowed to one host when HostID is given.
					builder.AddWhereClause("visitorid = 0")
					builder.AddWhereClause("endtime Is NULL Or endtime Is Not NULL ")
					builder.AddWhereClause("preebookvisitdate Is NULL ")
					If options.HostID > 0 Then
						builder.AddWhereClause("hostid = " & options.HostID)
					End If
				ElseIf options.DateFilter = IVisitOccasionServices.DateFilterType.MonthToDate Then
					' The host's own clock-ins of this month (staff "My logs history").
					builder.AddWhereClause("visitorid = 0")
					' Bound as a parameter named monthhostid, so it cannot collide with a hostid
					' parameter added elsewhere on the same command.
					builder.AddWhereClause("hostid = @monthhostid")
					builder.AddWhereClause("DATEDIFF(month, starttime2, GETDATE()) = 0")
					cmd.AddNamedParameter("monthhostid", options.HostID)
				Else
					' LastLoggedInHost keeps host rows. Every other case keeps visitor rows, and
					' only validated ones when getValidatedPrebookOnly is set.
					If options.Scope = GetListOptions.ScopeType.LastLoggedInHost Then
						builder.AddWhereClause("visitorid = 0")
					Else
						If options.getValidatedPrebookOnly Then
							builder.AddWhereClause("visitorid > 0 And isvalidated = 1 ")
						Else

							builder.AddWhereClause("visitorid > 0 ")
						End If
					End If
				End If

			End If
			' Runs on every path except the history listing. The ids pass through ToIdList, so a
			' non-numeric entry throws ArgumentException.
			If options.EmergencyListSelectedLocationId <> String.Empty Then
				builder.AddWhereClause(String.Format("{0} IN({1})", FIELD_LOCATIONID, ToIdList(options.EmergencyListSelectedLocationId)))
			End If
		End If

	End Sub

	Private Sub BuildQueryAddFieldFilter(ByVal builder As SqlQuerySelectBuilder, ByVal options As GetListOptions, ByVal cmd As SqlTransactionCommand)

		Dim clause As String = String.Empty
		Dim id As String
		Select Case options.FieldFilter
			Case IVisitOccasionServices.FieldFilterType.VisitorCardID
				' Matches the visit id. The filter value has "VL" removed, so "VL123" becomes
				' "123".
				clause = "id" & GetOperationString(options.FieldFilterOp) & "@id"
				' Contains binds "%123%" for LIKE. Any other operation binds the digits as Int64,
				' so text left over after "VL" is removed cannot be bound as a number.
				id = options.FieldFilterValue.ToString().Replace("VL", "")
				If Not String.IsNullOrEmpty(clause) Then
					If options.FieldFilterOp = IVisitOccasionServices.FieldFilterOperation.Contains Then
						cmd.AddNamedParameter("id", "%" & id & "%")
					Else
						cmd.AddNamedParameter("id", id, DbType.Int64)
					End If
					builder.AddWhereClause(clause)
				End If
				' Leaves the method so the shared block at the end does not bind a second
				' parameter or add the clause again.
				Exit Sub
			Case IVisitOccasionServices.FieldFilterType.VisitorNumber
				' The number a scanned badge or invitation code carries: the visit's own id.
				clause = "id" & GetOperationString(options.FieldFilterOp) & "@filterfieldvalue"
			Case IVisitOccasionServices.FieldFilterType.UniqueGUID
				' The value is bound as text under its own name, @uniqueGUID.
				clause = "uniqueGUID" & GetOperationString(options.FieldFilterOp) & "@uniqueGUID"
				cmd.AddNamedParameter("uniqueGUID", options.FieldFilterValue.ToString())
				builder.AddWhereClause(clause)
			Case IVisitOccasionServices.FieldFilterType.OccasionID,
				 IVisitOccasionServices.FieldFilterType.VisitorID,
				 IVisitOccasionServices.FieldFilterType.HostID,
				 IVisitOccasionServices.FieldFilterType.SourceMachineIN,
				 IVisitOccasionServices.FieldFilterType.SourceMachineOut,
				 IVisitOccasionServices.FieldFilterType.Udf4,
				 IVisitOccasionServices.FieldFilterType.Udf5,
				 IVisitOccasionServices.FieldFilterType.Udf6,
				 IVisitOccasionServices.FieldFilterType.Udf1,
				 IVisitOccasionServices.FieldFilterType.Udf2,
				 IVisitOccasionServices.FieldFilterType.Udf3

				' Compares a column of this table directly, with the column chosen by
				' GetDbColumnName for the filter type.
				clause = GetDbColumnName(options.FieldFilter) & GetOperationString(options.FieldFilterOp) & "@filterfieldvalue"

			Case IVisitOccasionServices.FieldFilterType.HostName,
				 IVisitOccasionServices.FieldFilterType.HostDepartment,
				 IVisitOccasionServices.FieldFilterType.HostLocation,
				 IVisitOccasionServices.FieldFilterType.HostTelephone,
				 IVisitOccasionServices.FieldFilterType.HostEmail,
				 IVisitOccasionServices.FieldFilterType.HostCompany,
				 IVisitOccasionServices.FieldFilterType.HostCellPhone,
				 IVisitOccasionServices.FieldFilterType.RegionSearch,
				 IVisitOccasionServices.FieldFilterType.HostNationalID,
				 IVisitOccasionServices.FieldFilterType.HostPostCode,
				 IVisitOccasionServices.FieldFilterType.HostAddress,
				 IVisitOccasionServices.FieldFilterType.HostCity,
				 IVisitOccasionServices.FieldFilterType.HostCountry,
				 IVisitOccasionServices.FieldFilterType.HostUsername,
				 IVisitOccasionServices.FieldFilterType.HostCarRegistrationNo

				' Host attributes live in the host table, so the visit matches through a subquery
				' on hostid. The column comes from GetFieldFilterColumn.
				clause = "hostid In (Select id FROM host WHERE " & GetFieldFilterColumn(options.FieldFilter) & GetOperationString(options.FieldFilterOp) & "@filterfieldvalue)"

			Case IVisitOccasionServices.FieldFilterType.VisitorName,
				 IVisitOccasionServices.FieldFilterType.VisitorCompany,
				 IVisitOccasionServices.FieldFilterType.VisitorCitizenship,
				 IVisitOccasionServices.FieldFilterType.VisitorHostDepartment,
				 IVisitOccasionServices.FieldFilterType.VisitorHostLocation,
				 IVisitOccasionServices.FieldFilterType.VisitorHostTelephone,
				 IVisitOccasionServices.FieldFilterType.VisitorHostEmail,
				 IVisitOccasionServices.FieldFilterType.VisitorHostCellphone,
				 IVisitOccasionServices.FieldFilterType.VisitorHostCustom,
				 IVisitOccasionServices.FieldFilterType.VisitorHostNationalId,
				 IVisitOccasionServices.FieldFilterType.VisitorCarRegistrationNo

				' The same pattern as for host attributes, using the visitor table, with the
				' VisitorHost cases mapped to visitor columns.
				clause = "visitorid In (Select id FROM visitor WHERE " & GetFieldFilterColumn(options.FieldFilter) & GetOperationString(options.FieldFilterOp) & "@filterfieldvalue)"

			Case IVisitOccasionServices.FieldFilterType.VisitorLocation
				' Location names are matched through the location table by locationid.
				clause = "locationid In (Select id FROM location WHERE " & GetFieldFilterColumn(options.FieldFilter) & GetOperationString(options.FieldFilterOp) & "@filterfieldvalue)"
			Case IVisitOccasionServices.FieldFilterType.UserDefinedOnly
				' No row filter: the emergency list takes every visit of its date filter.
			' Free-text search over visitor, host and location columns and several columns of
			' this table. Every column goes through Convert, and all comparisons use the one
			' shared parameter.
			Case IVisitOccasionServices.FieldFilterType.All

				' whatever is posted, we apply a LIKE on some fields 
				clause = "visitorid In (Select id FROM visitor WHERE " &
					Convert("fullname") & GetOperationString(options.FieldFilterOp) & "@filterfieldvalue Or " &
					Convert("company") & GetOperationString(options.FieldFilterOp) & "@filterfieldvalue Or " &
					Convert("email") & GetOperationString(options.FieldFilterOp) & "@filterfieldvalue Or " &
					Convert("phone") & GetOperationString(options.FieldFilterOp) & "@filterfieldvalue Or " &
					Convert("department") & GetOperationString(options.FieldFilterOp) & "@filterfieldvalue Or " &
					Convert("location") & GetOperationString(options.FieldFilterOp) & "@filterfieldvalue Or " &
					Convert("cellphone") & GetOperationString(options.FieldFilterOp) & "@filterfieldvalue Or " &
					Convert("description") & GetOperationString(options.FieldFilterOp) & "@filterfieldvalue Or " &
					Convert("carregistrationno") & GetOperationString(options.FieldFilterOp) & "@filterfieldvalue Or " &
					Convert("citizenship") & GetOperationString(options.FieldFilterOp) & "@filterfieldvalue Or " &
					Convert("visitoridnumber") & GetOperationString(options.FieldFilterOp) & "@filterfieldvalue) Or "

				' Host columns joined by OR. The OR after this subquery links it to the location
				' and local-column tests that follow.
				clause = clause & "hostid In (Select id FROM host WHERE " &
					Convert("fullname") & GetOperationString(options.FieldFilterOp) & "@filterfieldvalue Or " &
					Convert("email") & GetOperationString(options.FieldFilterOp) & "@filterfieldvalue Or " &
					Convert("phone") & GetOperationString(options.FieldFilterOp) & "@filterfieldvalue Or " &
					Convert("department") & GetOperationString(options.FieldFilterOp) & "@filterfieldvalue Or " &
					Convert("location") & GetOperationString(options.FieldFilterOp) & "@filterfieldvalue Or " &
					Convert("cellphone") & GetOperationString(options.FieldFilterOp) & "@filterfieldvalue Or " &
					Convert("carregistrationno") & GetOperationString(options.FieldFilterOp) & "@filterfieldvalue Or " &
					Convert("idnumber") & GetOperationString(options.FieldFilterOp) & "@filterfieldvalue) Or "

				' Ends the location subquery. The remaining terms test columns of this table
				' itself.
				clause = clause & "locationid In (Select id FROM location WHERE " &
					Convert("locationname") & GetOperationString(options.FieldFilterOp) & "@filterfieldvalue) or "

				' Each term ends with " Or " except the last pin-number term, so the chain is
				' closed without a dangling operator.
				clause = clause & Convert(FIELD_ROOM) & GetOperationString(options.FieldFilterOp) & "@filterfieldvalue Or "
				clause = clause & Convert(FIELD_MEETINGNAME) & GetOperationString(options.FieldFilterOp) & "@filterfieldvalue Or "
				clause = clause & Convert(FIELD_GROUPNAME) & GetOperationString(options.FieldFilterOp) & "@filterfieldvalue Or "
				clause = clause & Convert(FIELD_WIFIUSERNAME) & GetOperationString(options.FieldFilterOp) & "@filterfieldvalue Or "
				clause = clause & Convert(FIELD_UDFTEXT1) & GetOperationString(options.FieldFilterOp) & "@filterfieldvalue Or "
				clause = clause & Convert(FIELD_UDFTEXT2) & GetOperationString(options.FieldFilterOp) & "@filterfieldvalue Or "
				clause = clause & Convert(FIELD_UDFTEXT3) & GetOperationString(options.FieldFilterOp) & "@filterfieldvalue Or "

				'building and bookedby
				clause = clause & Convert(FIELD_BUILDING) & GetOperationString(options.FieldFilterOp) & "@filterfieldvalue Or "
				clause = clause & Convert(FIELD_BOOKEDBY) & GetOperationString(options.FieldFilterOp) & "@filterfieldvalue Or "

				'access group
				clause = clause & Convert(FIELD_ACCESSGROUPVISITORNAME) & GetOperationString(options.FieldFilterOp) & "@filterfieldvalue Or "

				'card pin number
				clause = clause & Convert(FIELD_VISITORRCOPINNUMBER) & GetOperationString(options.FieldFilterOp) & "@filterfieldvalue "


		End Select

		' Every case that set clause but did not leave early is bound and added here.
		' UserDefinedOnly and the cases not listed leave clause empty and add no filter.
		If Not String.IsNullOrEmpty(clause) Then
			' Contains wraps the text in % for LIKE, StartsWith ends it with one. For example, "ann" becomes
			' "%ann%" or "ann%". The other operations bind the raw value.
			If options.FieldFilterOp = IVisitOccasionServices.FieldFilterOperation.Contains Then
				cmd.AddNamedParameter("filterfieldvalue", "%" & options.FieldFilterValueAsString & "%")
			ElseIf options.FieldFilterOp = IVisitOccasionServices.FieldFilterOperation.StartsWith Then
				cmd.AddNamedParameter("filterfieldvalue", options.FieldFilterValueAsString & "%")
			Else
				cmd.AddNamedParameter("filterfieldvalue", options.FieldFilterValue)
			End If

			builder.AddWhereClause(clause)
		End If

	End Sub

	''' <summary>
	''' Wraps a column in CONVERT(VARCHAR, ...) so numeric and text columns can be compared with the
	''' same LIKE or = operand. With no length given, SQL Server converts to 30 characters.
	''' </summary>
	Private Function Convert(ByVal S As String) As String
		Return "CONVERT(VARCHAR, " & S & ")"
	End Function

	''' <summary>
	''' Maps the direct-column filters to this table's columns. Any other filter type throws
	''' ArgumentOutOfRangeException, so a new case added in BuildQueryAddFieldFilter also needs an
	''' entry here.
	''' </summary>
	Private Function GetDbColumnName(ByVal filterField As IVisitOccasionServices.FieldFilterType) As String
		Select Case filterField

			Case IVisitOccasionServices.FieldFilterType.SourceMachineIN
				Return FIELD_IN_SOURCECOMPUTERNAME
			Case IVisitOccasionServices.FieldFilterType.SourceMachineOut
				Return FIELD_OUT_SOURCECOMPUTERNAME
			Case IVisitOccasionServices.FieldFilterType.HostID
				Return FIELD_HOSTID
			' Udf1 to Udf3 match the stored list-value ids, while Udf4 to Udf6 match the free-text
			' columns 1 to 3.
			Case IVisitOccasionServices.FieldFilterType.Udf1
				Return FIELD_UDFLISTVALUEID1
			Case IVisitOccasionServices.FieldFilterType.Udf2
				Return FIELD_UDFLISTVALUEID2
			Case IVisitOccasionServices.FieldFilterType.Udf3
				Return FIELD_UDFLISTVALUEID3
			Case IVisitOccasionServices.FieldFilterType.Udf4
				Return FIELD_UDFTEXT1
			Case IVisitOccasionServices.FieldFilterType.Udf5
				Return FIELD_UDFTEXT2
			Case IVisitOccasionServices.FieldFilterType.Udf6
				Return FIELD_UDFTEXT3
			Case IVisitOccasionServices.FieldFilterType.VisitorID
				Return FIELD_VISITORID
			Case IVisitOccasionServices.FieldFilterType.OccasionID
				Return "id"
			Case Else
				Throw New System.ArgumentOutOfRangeException("filterField")
		End Select

	End Function

	''' <summary>
	''' Builds the full SELECT text on a builder and binds the parameters it needs on cmd, so the
	''' returned text runs only with that same command. Clauses are added in a fixed order: results,
	''' location and creator limits, date filter, field filter, scope, then ordering.
	''' </summary>
	Private Function BuildSelectListQuery(ByVal cmd As SqlTransactionCommand, ByVal options As GetListOptions, ByVal getCount As Boolean) As String

		Dim builder As SqlQuerySelectBuilder

		' These two filters read snapshots. Every other filter reads the live table, and
		' BuildQueryAddResult and GetList check the same pair.
		If options.DateFilter = IVisitOccasionServices.DateFilterType.PrebookedHistory OrElse options.DateFilter = IVisitOccasionServices.DateFilterType.DemonstratorHistoryDetele Then
			builder = New SqlQuerySelectBuilder(TABLE_NAME_HISTORY, 0)
		Else
			builder = New SqlQuerySelectBuilder(TABLE_NAME, 0)
		End If

		' Also adds isrowdeleted = 0. The history table must have that column too, because the
		' condition is added for both tables.
		BuildQueryAddResult(builder, options, getCount)

		If options.LocationID <> 0 Then
			' With more than one location the clause reduces to locationid = LocationID. With one
			' location or none, the second branch is true for every row, so LocationID has no
			' effect.
			builder.AddWhereClause("(((Select COUNT(*) FROM location) > 1 And locationid=" & options.LocationID & ") Or (Select COUNT(*) FROM location) <= 1)")
		End If

		' Both allowed-location lists are added as separate IN clauses, so a row must be in each
		' list that is given.
		If options.BOEmergencyAllowedLocationIds <> String.Empty Then
			builder.AddWhereClause(String.Format("{0} IN({1})", FIELD_LOCATIONID, ToIdList(options.BOEmergencyAllowedLocationIds)))
		End If
		If options.UsersSearchAllowedLocationIds <> String.Empty Then
			builder.AddWhereClause(String.Format("{0} IN({1})", FIELD_LOCATIONID, ToIdList(options.UsersSearchAllowedLocationIds)))
		End If
		' Limits rows to those created by CreatedByID or belonging to options.HostID. Both numbers
		' are formatted into the text, and HostID 0 then matches host 0.
		If options.CreatedByID <> 0 Then
			builder.AddWhereClause(String.Format("({0} = {1} Or {2} = {3})", FIELD_CREATEDBY, options.CreatedByID, FIELD_HOSTID, options.HostID))
		End If

		'' add date filter
		BuildQueryAddDateFilter(builder, options, cmd)

		'' add field/value relevant filter
		BuildQueryAddFieldFilter(builder, options, cmd)


		' Scope narrows the result further. All, Today and ByVoID add nothing here, and Onhold and
		' TodayAndOnhold choose a clause by OnHoldScope and VisitScope together.
		Select Case options.Scope
			Case GetListOptions.ScopeType.All
				' nothing extra to add
			Case GetListOptions.ScopeType.Today
				' nothing extra to add
			Case GetListOptions.ScopeType.Onhold
				' on-hold: not logged in and not valid yet
				Select Case options.OnHoldScope
					' On hold here means a booking, or a pre-registration that has not started
					' yet, has no booking date and has a nonzero pincode. A NULL pincode counts as
					' 0.
					Case GetListOptions.OnHoldScopeType.All
						Select Case options.VisitScope
							Case GetListOptions.VisitScopeType.All
								builder.AddWhereClause("((Not preebookvisitdate Is NULL) or (starttime2 Is NULL and preebookvisitdate Is NULL and isnull(pincode,0) <>0))")
							Case GetListOptions.VisitScopeType.OnlyPreBooked
								builder.AddWhereClause("(Not preebookvisitdate Is NULL)")
							Case GetListOptions.VisitScopeType.OnlyPreRegistered
								builder.AddWhereClause("(starttime2 Is NULL and preebookvisitdate Is NULL and isnull(pincode,0) <>0)")
						End Select
					Case GetListOptions.OnHoldScopeType.Validated
						Select Case options.VisitScope
							Case GetListOptions.VisitScopeType.All
								builder.AddWhereClause("((Not preebookvisitdate Is NULL) or (starttime2 Is NULL and preebookvisitdate Is NULL and isnull(pincode,0) <>0)) And (isvalidated=1)")
							Case GetListOptions.VisitScopeType.OnlyPreBooked
								builder.AddWhereClause("(Not preebookvisitdate Is NULL)  And (isvalidated=1)")
							Case GetListOptions.VisitScopeType.OnlyPreRegistered
								builder.AddWhereClause("(starttime2 Is NULL and preebookvisitdate Is NULL and isnull(pincode,0) <>0) And (isvalidated=1)")
						End Select
					Case GetListOptions.OnHoldScopeType.UnValidated
						Select Case options.VisitScope
							Case GetListOptions.VisitScopeType.All
								builder.AddWhereClause("((Not preebookvisitdate Is NULL) or (starttime2 Is NULL and preebookvisitdate Is NULL and isnull(pincode,0) <>0)) And (isvalidated=0)")
							Case GetListOptions.VisitScopeType.OnlyPreBooked
								builder.AddWhereClause("(Not preebookvisitdate Is NULL)  And (isvalidated=0)")
							Case GetListOptions.VisitScopeType.OnlyPreRegistered
								builder.AddWhereClause("(starttime2 Is NULL and preebookvisitdate Is NULL and isnull(pincode,0) <>0) And (isvalidated=0)")
						End Select
				End Select

			Case GetListOptions.ScopeType.TodayAndOnhold
				' on-hold: not logged in and not valid yet
				Select Case options.OnHoldScope
					Case GetListOptions.OnHoldScopeType.All
						Select Case options.VisitScope
							Case GetListOptions.VisitScopeType.All
								' The today variant keeps only bookings for today's date and
								' pre-registrations whose valid-to time has not passed. The
								' validated and unvalidated forms add the isvalidated test to the
								' booking branch only.
								builder.AddWhereClause("(((Not preebookvisitdate Is NULL) And (DATEDIFF(day, GETDATE(), preebookvisitdate) = 0)) or (VaildToTime > Getdate() and starttime2 Is NULL and preebookvisitdate Is NULL and isnull(pincode,0) <>0))")
							Case GetListOptions.VisitScopeType.OnlyPreBooked
								builder.AddWhereClause("((Not preebookvisitdate Is NULL) And (DATEDIFF(day, GETDATE(), preebookvisitdate) = 0))")
							Case GetListOptions.VisitScopeType.OnlyPreRegistered
								builder.AddWhereClause("(VaildToTime > Getdate() and starttime2 Is NULL and preebookvisitdate Is NULL and isnull(pincode,0) <>0)")
						End Select
					Case GetListOptions.OnHoldScopeType.Validated
						Select Case options.VisitScope
							Case GetListOptions.VisitScopeType.All
								builder.AddWhereClause("(((Not preebookvisitdate Is NULL) And (isvalidated=1) And (DATEDIFF(day, GETDATE(), preebookvisitdate) = 0)) or (VaildToTime > Getdate() and starttime2 Is NULL and preebookvisitdate Is NULL and isnull(pincode,0) <>0))")
							Case GetListOptions.VisitScopeType.OnlyPreBooked
								builder.AddWhereClause("((Not preebookvisitdate Is NULL) And (isvalidated=1) And (DATEDIFF(day, GETDATE(), preebookvisitdate) = 0))")
							Case GetListOptions.VisitScopeType.OnlyPreRegistered
								builder.AddWhereClause("(VaildToTime > Getdate() and starttime2 Is NULL and preebookvisitdate Is NULL and isnull(pincode,0) <>0)")
						End Select
					Case GetListOptions.OnHoldScopeType.UnValidated
						Select Case options.VisitScope
							Case GetListOptions.VisitScopeType.All
								builder.AddWhereClause("(((Not preebookvisitdate Is NULL) And (isvalidated=0) And (DATEDIFF(day, GETDATE(), preebookvisitdate) = 0)) or (VaildToTime > Getdate() and starttime2 Is NULL and preebookvisitdate Is NULL and isnull(pincode,0) <>0))")
							Case GetListOptions.VisitScopeType.OnlyPreBooked
								builder.AddWhereClause("((Not preebookvisitdate Is NULL) And (isvalidated=0) And (DATEDIFF(day, GETDATE(), preebookvisitdate) = 0))")
							Case GetListOptions.VisitScopeType.OnlyPreRegistered
								builder.AddWhereClause("(VaildToTime > Getdate() and starttime2 Is NULL and preebookvisitdate Is NULL and isnull(pincode,0) <>0)")
						End Select
				End Select

			Case GetListOptions.ScopeType.ByVoID
				' nothing extra to add: the field filter names the visit by its id
			Case GetListOptions.ScopeType.Prebooked
				' Visits booked for a day from DateFilterFrom to DateFilterTo and not signed in yet.
				builder.AddWhereClause("(Not preebookvisitdate Is NULL) And starttime2 Is NULL And DATEDIFF(day, preebookvisitdate, @prebookfrom)<=0 And DATEDIFF(day, preebookvisitdate, @prebookto)>=0")
				' Bound under their own names so that this scope and a date filter using
				' filterdatestart can share the command without a clash.
				cmd.AddNamedParameter("prebookfrom", options.DateFilterFrom)
				cmd.AddNamedParameter("prebookto", options.DateFilterTo)
			Case GetListOptions.ScopeType.PresentAndAfterwards
				' Visits booked for today or a later day.
				builder.AddWhereClause("DATEDIFF(day, GETDATE(), preebookvisitdate) >= 0")
			Case GetListOptions.ScopeType.APrioriValid
				' valid AND currently NOT in room (logged out)
				builder.AddWhereClause("(Not starttime2 Is NULL) And (Not endtime Is NULL) And (vaildtotime >  GETDATE())")
		End Select


		' History lists are grouped by host or visitor and then ordered by time, the history
		' delete listing is ordered by id, and every other list puts the newest login first.
		If options.DateFilter = IVisitOccasionServices.DateFilterType.PrebookedHistory Then
			If options.Scope = GetListOptions.ScopeType.LastLoggedInHost Then
				builder.SetOrderBy("hostid,starttime2", True)
			Else
				builder.SetOrderBy("visitorid,starttime2", True)
			End If
		ElseIf options.DateFilter = IVisitOccasionServices.DateFilterType.DemonstratorHistoryDetele Then
			builder.SetOrderBy("id", False)
		ElseIf options.DateFilter = IVisitOccasionServices.DateFilterType.Prebooked Then
			builder.SetOrderBy(FIELD_PREBOOKVISITDATE, True)
		ElseIf options.DateFilter = IVisitOccasionServices.DateFilterType.VirtualCardSigninMessage Then
			builder.SetOrderBy("id", True)
		Else
			builder.SetOrderBy(FIELD_STARTTIME2, False)
		End If

		' The builder composes the final text. Parameters bound on cmd along the way must match
		' the names left in that text.
		Return builder.BuildSelectQuery()

	End Function

	''' <summary>
	''' Gives the column of the host, visitor or location table that a subquery filter compares. Any
	''' type not listed throws ArgumentOutOfRangeException.
	''' </summary>
	Private Function GetFieldFilterColumn(ByVal filter As IVisitOccasionServices.FieldFilterType) As String

		Select Case filter
			Case IVisitOccasionServices.FieldFilterType.HostDepartment
				Return "department"
			Case IVisitOccasionServices.FieldFilterType.HostLocation
				Return "location"
			Case IVisitOccasionServices.FieldFilterType.HostName
				Return "fullname"
			Case IVisitOccasionServices.FieldFilterType.VisitorCompany
				Return "company"
			Case IVisitOccasionServices.FieldFilterType.VisitorName
				Return "fullname"
			Case IVisitOccasionServices.FieldFilterType.VisitorLocation
				Return "locationname"
			Case IVisitOccasionServices.FieldFilterType.VisitorCitizenship
				Return "citizenship"
			Case IVisitOccasionServices.FieldFilterType.HostTelephone
				Return "phone"
			Case IVisitOccasionServices.FieldFilterType.HostEmail
				Return "email"
			Case IVisitOccasionServices.FieldFilterType.HostCompany
				Return "Company"
			Case IVisitOccasionServices.FieldFilterType.HostCellPhone
				Return "cellphone"
			Case IVisitOccasionServices.FieldFilterType.RegionSearch
				Return "rfidcode"
			Case IVisitOccasionServices.FieldFilterType.HostNationalID
				Return "idnumber"
			Case IVisitOccasionServices.FieldFilterType.HostPostCode
				Return "postcode"
			Case IVisitOccasionServices.FieldFilterType.HostAddress
				Return "address"
			Case IVisitOccasionServices.FieldFilterType.HostCity
				Return "city"
			Case IVisitOccasionServices.FieldFilterType.HostCountry
				Return "country"
			Case IVisitOccasionServices.FieldFilterType.HostUsername
				Return "username"
			Case IVisitOccasionServices.FieldFilterType.HostCarRegistrationNo
				Return "carregistrationno"
			' The VisitorHost cases are used in the visitor subquery, so each name here must be a
			' column of the visitor table.
			Case IVisitOccasionServices.FieldFilterType.VisitorHostDepartment
				Return "department"
			Case IVisitOccasionServices.FieldFilterType.VisitorHostLocation
				Return "location"
			Case IVisitOccasionServices.FieldFilterType.VisitorHostTelephone
				Return "phone"
			Case IVisitOccasionServices.FieldFilterType.VisitorHostEmail
				Return "email"
			Case IVisitOccasionServices.FieldFilterType.VisitorHostCellphone
				Return "cellphone"
			Case IVisitOccasionServices.FieldFilterType.VisitorHostCustom
				Return "description"
			Case IVisitOccasionServices.FieldFilterType.VisitorHostNationalId
				Return "visitoridnumber"
			Case IVisitOccasionServices.FieldFilterType.VisitorCarRegistrationNo
				Return "carregistrationno"
			Case Else
				Throw New System.ArgumentOutOfRangeException("filter")
		End Select

	End Function

	''' <summary>
	''' Contains and StartsWith become LIKE, so the caller must add the % wildcards to the value.
	''' </summary>
	Private Function GetOperationString(ByVal op As IVisitOccasionServices.FieldFilterOperation) As String
		' Any operation outside these four throws, so a new FieldFilterOperation value needs a
		' case here before any filter can use it.
		Select Case op
			Case IVisitOccasionServices.FieldFilterOperation.Contains, IVisitOccasionServices.FieldFilterOperation.StartsWith
				Return " Like "
			Case IVisitOccasionServices.FieldFilterOperation.Equals
				Return " = "
			Case IVisitOccasionServices.FieldFilterOperation.NotEqualTo
				Return " <> "
			Case Else
				Throw New System.ArgumentOutOfRangeException("op")
		End Select

	End Function

	''' <summary>
	''' Uses the same query builder as GetList but with COUNT, so the count and the list apply
	''' identical filters. Returns 0 when the scalar is missing.
	''' </summary>
	Public Function GetCount(ByVal session As ServiceSession, ByVal options As IVisitOccasionServices.GetListOptions) As Long Implements IVisitOccasionServices.GetCount
		Dim cmd As New SqlTransactionCommand(session.Transaction, _provider)

		cmd.QueryText = BuildSelectListQuery(cmd, options, True)

		Return cmd.ExecuteScalarInt64(0)
	End Function

	''' <summary>
	''' Builds the filtered query and passes the command to the private overload, which maps the
	''' rows and fills in related data.
	''' </summary>
	Public Function GetList(ByVal udfSets As UserDefinedFieldSettings, ByVal session As ServiceSession, ByVal options As GetListOptions) As System.Collections.Generic.List(Of VisitOccasion) Implements IVisitOccasionServices.GetList

		Dim cmd As New SqlTransactionCommand(session.Transaction, _provider)

		cmd.QueryText = BuildSelectListQuery(cmd, options, False)

		Return GetList(udfSets, session, options, cmd)

	End Function

	''' <summary>
	''' Maps each row to a VisitOccasion, up to the item limit. When there are results it then
	''' replaces host, visitor and location stubs with full objects and sets cloud-message flags.
	''' Any column it reads must be in the select list, which GetLastByHostID and GetLastByVisitorID
	''' meet with SELECT *.
	''' </summary>
	Private Function GetList(ByVal udfSets As UserDefinedFieldSettings, ByVal session As ServiceSession, ByVal options As GetListOptions, ByVal cmd As SqlTransactionCommand) As System.Collections.Generic.List(Of VisitOccasion)
		Dim result As New List(Of VisitOccasion)
		Dim vo As VisitOccasion
		Dim inCloudUtc As Long
		Dim outCloudUtc As Long
		Dim snapshotImage As Image

		' A limit of 0 or below means no limit. So does IsUnLimitedMax.
		Dim max As Int64 = options.MaxItemsToReturn
		Dim Count As Int32 = 0
		Dim dr As GenericSqlDataReader = cmd.ExecuteReader

		Using dr

			While dr.Read

				' With a limit of 50, the first 50 rows are mapped. Later rows are still read from
				' the reader but dropped.
				If (max <= 0) OrElse (Count < max) OrElse options.IsUnLimitedMax Then

					Count = Count + 1

					vo = New VisitOccasion

					vo.ID.Number = dr.GetInt64("id")
					vo.ID.UniqueGUID = dr.GetGuid("uniqueGUID")

					vo.LoginTimeFirst = dr.GetNullableDateTime(FIELD_STARTTIME)
					vo.LoginTime = dr.GetNullableDateTime(FIELD_STARTTIME2)
					vo.PrebookedTime = dr.GetNullableDateTime(FIELD_PREBOOKVISITDATE)

					vo.LogoutTime = dr.GetNullableDateTime(FIELD_ENDTIME)

					'' source in
					vo.CheckInSource.SourceID = dr.GetString(FIELD_IN_SOURCEID)
					vo.CheckInSource.FullUserName = dr.GetString(FIELD_IN_SOURCEUSERNAME)
					vo.CheckInSource.ComputerName = dr.GetString(FIELD_IN_SOURCECOMPUTERNAME)
					vo.CheckInSource.ActionTime = dr.GetNullableDateTime(FIELD_IN_SOURCEACTIONTIME)
					' The stored offset is in ticks, as the writers compute it, and becomes a
					' TimeSpan again here.
					inCloudUtc = dr.GetInt64(FIELD_IN_SOURCE_UTCTIMESPAN)
					vo.CheckInSource.UTCTimeSpan = TimeSpan.FromTicks(inCloudUtc)

					'' source out
					vo.CheckOutSource.SourceID = dr.GetString(FIELD_OUT_SOURCEID)
					vo.CheckOutSource.FullUserName = dr.GetString(FIELD_OUT_SOURCEUSERNAME)
					vo.CheckOutSource.ComputerName = dr.GetString(FIELD_OUT_SOURCECOMPUTERNAME)
					vo.CheckOutSource.ActionTime = dr.GetNullableDateTime(FIELD_OUT_SOURCEACTIONTIME)
					outCloudUtc = dr.GetInt64(FIELD_OUT_SOURCE_UTCTIMESPAN)
					vo.CheckOutSource.UTCTimeSpan = TimeSpan.FromTicks(outCloudUtc)

					'' wifi
					vo.WifiPassword = dr.GetString(FIELD_WIFIPASSWORD)
					vo.WifiUserName = dr.GetString(FIELD_WIFIUSERNAME)
					vo.WifiExternallyID = dr.GetString(FIELD_WIFIEXTERNALLYID)

					'EXT code
					vo.EXTCode = dr.GetString(FIELD_EXTCODE)

					'' visitor-host fields
					vo.Building = dr.GetString(FIELD_BUILDING)
					vo.Room = dr.GetString(FIELD_ROOM)
					vo.MeetingName = dr.GetString(FIELD_MEETINGNAME)
					vo.BookedBy = dr.GetString(FIELD_BOOKEDBY)

					vo.Location.ID.Number = dr.GetInt64(FIELD_LOCATIONID)

					If options.GetImages Then
						snapshotImage = dr.GetImage(FIELD_IMAGE)
						' show thumbnail if requested
						If Not snapshotImage Is Nothing AndAlso options.IsThumbnailImage Then
							' A thumbnail is 50 by 50 pixels. Without IsThumbnailImage, or when
							' there is no image, the stored image is used as it stands.
							vo.ImageSnapshot = snapshotImage.GetThumbnailImage(50, 50, Nothing, IntPtr.Zero)
						Else
							vo.ImageSnapshot = snapshotImage
						End If
					End If

					If options.GetHost Then
						vo.Host = New Host
						' Only the id is set here. The full Host is filled in after the loop, once
						' all ids are known.
						vo.Host.ID.Number = dr.GetInt64(FIELD_HOSTID)
					End If
					If options.GetVisitor Then
						vo.Visitor = New Visitor
						vo.Visitor.ID.Number = dr.GetInt64(FIELD_VISITORID)
					End If

					If options.GetUDFValues Then
						vo.UDFValues.TextValue1 = dr.GetString(FIELD_UDFTEXT1)
						vo.UDFValues.TextValue2 = dr.GetString(FIELD_UDFTEXT2)
						vo.UDFValues.TextValue3 = dr.GetString(FIELD_UDFTEXT3)
						' List values are looked up in udfSets by their stored id, so udfSets must
						' be given whenever GetUDFValues is set.
						vo.UDFValues.ListValue1 = udfSets.FindListValue(dr.GetString(FIELD_UDFLISTVALUEID1))
						vo.UDFValues.ListValue2 = udfSets.FindListValue(dr.GetString(FIELD_UDFLISTVALUEID2))
						vo.UDFValues.ListValue3 = udfSets.FindListValue(dr.GetString(FIELD_UDFLISTVALUEID3))
					End If

					vo.SurveyFailureText = dr.GetString(FIELD_SURVEYFAILURETEXT)
					vo.SurveyResultBadgeText = dr.GetString(FIELD_SURVEYRESULTBADGETEXT)
					vo.ValidToTime = dr.GetNullableDateTime(FIELD_VALIDTOTIME)
					' Duration is set for the history and the time report's period only when logout
					' is not before login. Otherwise VisitorSecPerVisit keeps its default.
					If options.DateFilter = IVisitOccasionServices.DateFilterType.PrebookedHistory OrElse options.DateFilter = IVisitOccasionServices.DateFilterType.Period Then
						' For a visit signed in at 9:00 and out at 11:30, the duration is 2 h 30
						' min. If logout comes before login, VisitorSecPerVisit is not set.
						If vo.LogoutTime.Value >= vo.LoginTime.Value Then
							vo.VisitorSecPerVisit = vo.LogoutTime.Value.Subtract(vo.LoginTime.Value)
						End If
					End If
					vo.DontShowAtWeb = dr.GetInt16Boolean(FIELD_DONTSHOWATWEB)
					vo.PrebookConfirmID = dr.GetString(FIELD_PREBOOKCONFIRMID)
					vo.IsValidated = dr.GetInt16Boolean(FIELD_ISVALIDATED)
					vo.GroupVisitID = dr.GetInt64(FIELD_GROUPVISITID)
					vo.IsSendNotificationToHost = dr.GetInt16Boolean(FIELD_ISSENDNOTIFICATIONTOHOST)
					vo.SMSToHost = dr.GetString(FIELD_SMSTOHOST)

					vo.EmailToHost = dr.GetString(FIELD_EMAILTOHOST)
					vo.IsBadgePrinted = dr.GetInt16Boolean(FIELD_ISBADGEPRINTED)
					vo.VisitorBadgeID = dr.GetString(FIELD_VISITORBADGEID)
					vo.VisitorRcoPinNumber = dr.GetString(FIELD_VISITORRCOPINNUMBER)
					vo.GroupName = dr.GetString(FIELD_GROUPNAME)
					vo.GDPRState = dr.GetInt16Boolean(FIELD_GDPRSTATE)
					vo.GDPRDateTime = dr.GetNullableDateTime(FIELD_GDPRDATETIME)
					vo.GDPRDeleteDays = dr.GetInt64(FIELD_GDPRDELETEDAYS)
					vo.CreatedBy.ID.Number = dr.GetInt64(FIELD_CREATEDBY)
					vo.AccessGroupVisitorId = dr.GetInt32(FIELD_ACCESSGROUPVISITORID)
					' Same table test as BuildQueryAddResult. These columns were not selected for
					' history reads, so reading them would fail.
					If options.DateFilter = IVisitOccasionServices.DateFilterType.PrebookedHistory OrElse options.DateFilter = IVisitOccasionServices.DateFilterType.DemonstratorHistoryDetele Then

					Else
						vo.IsRcoVirtualCard = dr.GetInt16Boolean(FIELD_ISRCOVIRTUALCARD)
						vo.VisitorRcoCardIdentity = dr.GetInt64(FIELD_VISITORRCOCARDIDENTITY)
						vo.PinCode = dr.GetInt32(FIELD_PINCODE)
						vo.ParkingTicketResponse = dr.GetInt64Null(FIELD_PARKINGTICKETRESPONSE)
						vo.ConfirmPrebookMsgSendDate = dr.GetNullableDateTime(FIELD_CONFIRMPREBOOKMSGSENDDATE)
						vo.PrebookedHistory = dr.GetNullableDateTime(FIELD_PREBOOKVISITDATEHISTORY)
					End If
					vo.AccessGroupVisitorName = dr.GetString(FIELD_ACCESSGROUPVISITORNAME)

					result.Add(vo)
				End If

			End While

		End Using
		Dim Ids As String
		Dim cloudMessageServiceOptions As ICloudMessageServices.GetListOptions
		Dim cloudMessageService As BsColudMessageGetHasCloudMessageList
		Dim cloudMessageResult As CloudMessage.HasCloudMessageList
		Dim hostCloudMessageService As BsColudMessageGetHasCloudMessageList
		Dim hostCloudMessageResult As CloudMessage.HasCloudMessageList
		Dim item As VisitOccasion

		' Returning early skips every enrichment call, so no service is called with an empty id
		' list.
		If result.Count = 0 Then
			Return result
		End If
		If options.GetCloudMessageStatus Then
			' The ids are joined with commas, for example "5,8,13", as the cloud-message options
			' expect.
			Ids = String.Join(",", (From x In result Select id = x.ID.Number.ToString).ToArray)
			cloudMessageServiceOptions = New ICloudMessageServices.GetListOptions
			cloudMessageServiceOptions.IncludedVisitOccasionIDs = Ids
			' Called twice, once with "all" and once with "host". The two result lists set
			' HasCloudMessage and HasHostSentMessage.
			cloudMessageService = New BsColudMessageGetHasCloudMessageList(cloudMessageServiceOptions, "all")
			cloudMessageService.Execute()
			cloudMessageResult = cloudMessageService.Result
			hostCloudMessageService = New BsColudMessageGetHasCloudMessageList(cloudMessageServiceOptions, "host")
			hostCloudMessageService.Execute()
			hostCloudMessageResult = hostCloudMessageService.Result

			For Each item In result
				' Each flag is true when the visit id appears in the matching result list.
				item.HasCloudMessage = cloudMessageResult.Exists(Function(a) a = item.ID.Number)
				item.HasHostSentMessage = hostCloudMessageResult.Exists(Function(a) a = item.ID.Number)
			Next
		End If
		If options.GetHost Then
			Dim hostIds As String
			Dim hostSearchOptions As SolveZo.BusinessServices.IHostServices.GetListOptions
			Dim hostDictionaryService As SolveZo.BusinessServices.BsHostGetDictionary
			Dim hostDictionaryResult As SolveZo.BusinessObjects.Host.Dictionary
			' Each visit's host id goes into one dictionary lookup, so duplicates are simply
			' repeated in the list.
			hostIds = String.Join(",", (From x In result Select id = x.Host.ID.Number.ToString).ToArray)
			hostSearchOptions = New SolveZo.BusinessServices.IHostServices.GetListOptions
			hostSearchOptions.HostStatus = String.Empty
			hostSearchOptions.IncludedIDs = hostIds
			hostDictionaryService = New SolveZo.BusinessServices.BsHostGetDictionary(hostSearchOptions)
			session.ExecuteDataContextService(hostDictionaryService)
			hostDictionaryResult = hostDictionaryService.Result
			For Each item In result
				If hostDictionaryResult.ContainsKey(item.Host.ID.Number) Then
					' Passing item.Host ByRef replaces the stub with the dictionary's Host, so
					' visits with the same host share one Host object. Hosts not found keep their
					' id-only stub.
					hostDictionaryResult.TryGetValue(item.Host.ID.Number, item.Host)
				End If
			Next
		End If
		If options.GetVisitor Then
			Dim visitorIds As String
			Dim visitorSearchOptions As SolveZo.BusinessServices.IVisitorServices.GetListOptions
			Dim visitorDictionaryService As SolveZo.BusinessServices.BsVisitorGetDictionary
			Dim visitorDictionaryResult As SolveZo.BusinessObjects.Visitor.Dictionary
			' The same pattern as for hosts: one lookup for all visitor ids, and shared Visitor
			' objects replace the stubs.
			visitorIds = String.Join(",", (From x In result Select id = x.Visitor.ID.Number.ToString).ToArray)
			visitorSearchOptions = New SolveZo.BusinessServices.IVisitorServices.GetListOptions
			visitorSearchOptions.WithImage = False
			visitorSearchOptions.ResultType = IVisitorServices.ResultTypes.All
			' The signature image is loaded while the main image and fingerprint template are left
			' out.
			visitorSearchOptions.SignatureImage = True
			visitorSearchOptions.FingerPrintTemplate = False
			visitorSearchOptions.IncludedIDs = visitorIds
			visitorDictionaryService = New SolveZo.BusinessServices.BsVisitorGetDictionary(visitorSearchOptions)
			session.ExecuteDataContextService(visitorDictionaryService)
			visitorDictionaryResult = visitorDictionaryService.Result
			For Each item In result
				If visitorDictionaryResult.ContainsKey(item.Visitor.ID.Number) Then
					visitorDictionaryResult.TryGetValue(item.Visitor.ID.Number, item.Visitor)
				End If
			Next
		End If
		If options.GetLocation Then
			Dim locationDictionaryService As SolveZo.BusinessServices.BsLocationGetDictionary
			Dim locationDictionaryResult As SolveZo.BusinessObjects.Location.Dictionary
			' Loads every location with no id filter, then replaces each visit's location stub
			' that the dictionary contains.
			locationDictionaryService = New SolveZo.BusinessServices.BsLocationGetDictionary
			session.ExecuteDataContextService(locationDictionaryService)
			locationDictionaryResult = locationDictionaryService.Result
			For Each item In result
				If locationDictionaryResult.ContainsKey(item.Location.ID.Number) Then
					locationDictionaryResult.TryGetValue(item.Location.ID.Number, item.Location)
				End If
			Next
		End If
		Return result
	End Function

	''' <summary>
	''' Lists one row per visit per day or per hour from history within the date range, for
	''' statistics. Only visitor rows that are not soft-deleted are read, and each row carries the
	''' visit id and the bucket start time.
	''' </summary>
	Public Function GetListViewStatistic(ByVal session As ServiceSession, ByVal options As GetListOptions) As System.Collections.Generic.List(Of VisitOccasion) Implements IVisitOccasionServices.GetListViewStatistic

		Dim cmd As New SqlTransactionCommand(session.Transaction, _provider)
		Dim Query As String = String.Empty

		If options.ViewStatisticCalenderUnitPerHour Then
			' Style 120 writes "yyyy-mm-dd hh:mi:ss", and VARCHAR(13) keeps the date and hour. A
			' login at 14:37 becomes 14:00:00.000 of that day.
			Query = " SELECT visitoccasionid as id, CAST(CONVERT(VARCHAR(13), starttime2, 120)+':00:00.000'  AS datetime) starttime2 "
		Else
			Query = " SELECT visitoccasionid as id, convert(date,starttime2) starttime2 "
		End If

		' visitoccasionid is returned as id, so the shared reader maps the live visit id, not the
		' snapshot id.
		Query = Query & " From visitoccasionhistory  Where (isrowdeleted = 0) And (visitorid > 0 ) "
		' Both ends of the range are formatted into the text as day-level bounds, the same way as
		' the DateRange filter.
		Query = Query & " And (DATEDIFF(day, convert(Date,starttime2), '" & options.DateFilterFrom.ToString("yyyy-MM-dd hh:mm:ss") & "')<=0) "
		Query = Query & " AND (DATEDIFF(day, convert(date,starttime2), '" & options.DateFilterTo.ToString("yyyy-MM-dd hh:mm:ss") & "')>=0) "
		If options.BOEmergencyAllowedLocationIds <> String.Empty Then
			Query = Query & " And locationid IN (" & ToIdList(options.BOEmergencyAllowedLocationIds) & ")"
		End If

		If options.UsersSearchAllowedLocationIds <> String.Empty Then
			Query = Query & " And locationid IN (" & ToIdList(options.UsersSearchAllowedLocationIds) & ")"
		End If

		' Only HostID, HostDepartment and VisitorCompany are supported here, and each binds the
		' value as text. Any other field filter adds nothing.
		If options.FieldFilter = IVisitOccasionServices.FieldFilterType.HostID Then
			Query = Query & " And hostid = @filterfieldvalue"
			cmd.AddNamedParameter("filterfieldvalue", options.FieldFilterValue.ToString)
		End If

		If options.FieldFilter = IVisitOccasionServices.FieldFilterType.HostDepartment Then
			Query = Query & " And hostid In (Select id FROM [Host] WHERE department = @filterfieldvalue)"
			cmd.AddNamedParameter("filterfieldvalue", options.FieldFilterValue.ToString)
		End If

		If options.FieldFilter = IVisitOccasionServices.FieldFilterType.VisitorCompany Then
			Query = Query & " And visitorid In (Select id FROM [Visitor] WHERE company = @filterfieldvalue) "
			cmd.AddNamedParameter("filterfieldvalue", options.FieldFilterValue.ToString)
		End If

		If options.ViewStatisticCalenderUnitPerHour Then
			' Grouping by visit and bucket gives a visit with several snapshots in one hour only
			' one row for that hour. Rows are ordered newest bucket first.
			Query = Query & " Group by  visitoccasionid, CAST(Convert(VARCHAR(13), starttime2, 120) +':00:00.000'  AS datetime) order by CAST(Convert(VARCHAR(13), starttime2, 120) +':00:00.000'  AS datetime) Desc "
		Else
			Query = Query & " Group by  visitoccasionid, convert(date,starttime2) order by convert(date,starttime2) Desc "
		End If

		cmd.QueryText = Query
		Return GetListViewStatics(session, options, cmd)

	End Function

	''' <summary>
	''' Maps only id and starttime2, using the same item-limit rule as GetList.
	''' </summary>
	Private Function GetListViewStatics(ByVal session As ServiceSession, ByVal options As GetListOptions, ByVal cmd As SqlTransactionCommand) As System.Collections.Generic.List(Of VisitOccasion)
		Dim result As New List(Of VisitOccasion)
		Dim vo As VisitOccasion

		Dim max As Int64 = options.MaxItemsToReturn
		Dim Count As Int32 = 0
		Dim dr As GenericSqlDataReader = cmd.ExecuteReader

		Using dr

			While dr.Read

				' As in GetList, a limit of 0 or below, or IsUnLimitedMax, keeps every row.
				If (max <= 0) OrElse (Count < max) OrElse options.IsUnLimitedMax Then

					Count = Count + 1

					vo = New VisitOccasion

					vo.ID.Number = dr.GetInt64("id")
					vo.LoginTime = dr.GetNullableDateTime(FIELD_STARTTIME2)

					result.Add(vo)
				End If

			End While

		End Using
		Return result
	End Function

	''' <summary>
	''' Returns the distinct non-empty computer names recorded for check-in or check-out on live
	''' rows that are not soft-deleted.
	''' </summary>
	Public Function GetUniqueSourceComputerNameList(ByVal session As ServiceSession, ByVal source As IVisitOccasionServices.SourceType) As System.Collections.Generic.List(Of String) Implements IVisitOccasionServices.GetUniqueSourceComputerNameList

		Dim fld As String = String.Empty
		Select Case source
			Case IVisitOccasionServices.SourceType.CheckIn
				fld = FIELD_IN_SOURCECOMPUTERNAME
			Case IVisitOccasionServices.SourceType.CheckOut
				fld = FIELD_OUT_SOURCECOMPUTERNAME
		End Select

		Dim cmd As New SqlTransactionCommand(session.Transaction, _provider)
		' The column is chosen from the enum above and placed into the text. It is not a bound
		' value.
		cmd.QueryText = "Select DISTINCT(" & fld & ") FROM visitoccasion WHERE isrowdeleted = 0"

		Dim result As New List(Of String)
		Dim dr As GenericSqlDataReader = cmd.ExecuteReader
		Using dr
			While dr.Read
				Dim str As String = dr.GetString(0)
				' Empty names are dropped, so visits without a source machine add nothing to the
				' list.
				If str <> String.Empty Then
					result.Add(str)
				End If
			End While
		End Using

		Return result

	End Function

#End Region  'GetList

	''' <summary>
	''' Deletion by host runs entirely in the stored procedure. This method only passes the host id.
	''' </summary>
	Public Sub DeleteByHost(ByVal session As ServiceSession, ByVal hostID As Long) Implements IVisitOccasionServices.DeleteByHost

		Dim spc As SqlTransactionCommand
		spc = New SqlTransactionCommand(session.Transaction, _provider, "[sp_VisitOccasion_DeleteByHost]")
		spc.AddNamedParameter("@HostID", hostID)
		spc.ExecuteStoreProcedure()

	End Sub

	''' <summary>
	''' The string is passed to the procedure as it stands, without going through ToIdList.
	''' </summary>
	Public Sub DeleteByHostIdIn(ByVal session As ServiceSession, ByVal hostID As String) Implements IVisitOccasionServices.DeleteByHostIdIn

		Dim spc As SqlTransactionCommand
		spc = New SqlTransactionCommand(session.Transaction, _provider, "[sp_VisitOccasion_DeleteByHostIn]")
		spc.AddNamedParameter("@HostID", hostID)
		spc.ExecuteStoreProcedure()

	End Sub

	''' <summary>
	''' Hands the comma-joined visit ids to the stored procedure, which does all the work.
	''' </summary>
	Public Sub MakeAnonymousbyloggedoutvisit(ByVal session As ServiceSession, ByVal visitoccasionids As String) Implements IVisitOccasionServices.MakeAnonymousbyloggedoutvisit

		Dim sp As SqlTransactionCommand
		sp = New SqlTransactionCommand(session.Transaction, _provider, "[sp_MakeAnonymousByLoggegOutVisit]")
		sp.AddNamedParameter("@VisitOccasionIds", visitoccasionids)
		sp.ExecuteStoreProcedure()

	End Sub

	''' <summary>
	''' Passes the day count to the procedure, which decides what to anonymise.
	''' </summary>
	Public Sub MakeAnonymous(ByVal session As ServiceSession, ByVal AnonymousDays As Integer) Implements IVisitOccasionServices.MakeAnonymous

		Dim spc As SqlTransactionCommand
		spc = New SqlTransactionCommand(session.Transaction, _provider, "[sp_MakeAnonymous]")
		spc.AddNamedParameter("@AnonymousDays", AnonymousDays)
		spc.ExecuteStoreProcedure()

	End Sub

	''' <summary>
	''' Calls the procedure with no parameters, so what it removes is decided entirely in the
	''' database.
	''' </summary>
	Public Sub VisitorHistoryDelete(ByVal session As ServiceSession) Implements IVisitOccasionServices.VisitorHistoryDelete

		Dim spc As SqlTransactionCommand
		spc = New SqlTransactionCommand(session.Transaction, _provider, "[sp_VisitorHistoryDelete]")
		spc.ExecuteStoreProcedure()

	End Sub

	''' <summary>
	''' Writes 1 to ismailsent, which takes the visit out of the PrebookEmail filter that requires
	''' NULL. Requires exactly one affected row.
	''' </summary>
	Public Sub SetMailSent(ByVal session As ServiceSession, ByVal vo As VisitOccasion) Implements IVisitOccasionServices.SetMailSent
		Dim rowCount As Int32
		Dim cmd As SqlTransactionCommand
		Dim Query As String = String.Empty

		Query = String.Format("UPDATE {0} SET 
                                                  {1} = {2}{3},
                                                  {4} = {5}{6}
      WHERE {7} = {8}{9}",
				TABLE_NAME, FIELD_ISMAILSENT, PARAMCHAR, FIELD_ISMAILSENT, "needtosync", PARAMCHAR, "needtosync", "id", PARAMCHAR, "id")

		cmd = New SqlTransactionCommand(session.Transaction, _provider, Query)
		cmd.AddNamedParameter(FIELD_ISMAILSENT, 1)
		cmd.AddNamedParameter("needtosync", 1, DbType.Int16)
		cmd.AddNamedParameter("id", vo.ID.Number)

		cmd.QueryText = Query
		rowCount = cmd.ExecuteNonQuery

		If rowCount <> 1 Then
			Throw New SqlNotAffectedException()
		End If

	End Sub

	''' <summary>
	''' Sets the confirmation-message time to one day before now. The PrebookConfirmation filter
	''' needs a time of today, so the visit leaves that list until the time is written again.
	''' </summary>
	Public Sub SetDelayMailSent(ByVal session As ServiceSession, ByVal vo As VisitOccasion) Implements IVisitOccasionServices.SetDelayMailSent

		Dim rowCount As Int32
		Dim cmd As SqlTransactionCommand
		Dim Query As String = String.Empty

		' getdate()-1 is computed in SQL, so it uses the database server's clock and not this
		' machine's.
		Query = String.Format("UPDATE {0} SET 
                                                  {1} = getdate()-1,
                                                  {2} = {3}{4}
      WHERE {5} = {6}{7}",
				TABLE_NAME, FIELD_CONFIRMPREBOOKMSGSENDDATE, "needtosync", PARAMCHAR, "needtosync", "id", PARAMCHAR, "id")

		cmd = New SqlTransactionCommand(session.Transaction, _provider, Query)
		cmd.AddNamedParameter("needtosync", 1, DbType.Int16)
		cmd.AddNamedParameter("id", vo.ID.Number)
		cmd.QueryText = Query
		rowCount = cmd.ExecuteNonQuery

		If rowCount <> 1 Then
			Throw New SqlNotAffectedException()
		End If

	End Sub


	''' <summary>
	''' Marks the listed visits as having access-group rights assigned, which takes them out of the
	''' PastPrebooked filter, and stores the group id and name.
	''' </summary>
	Public Sub AssignAccessGroupRightsToHost(ByVal session As ServiceSession, ByVal vid As String, ByVal accessgroupid As Integer, ByVal accessgroupname As String) Implements IVisitOccasionServices.AssignAccessGroupRightsToHost

		Dim Query As String = String.Empty
		Dim cmd As SqlTransactionCommand

		' Placeholder {5} is used twice, giving "accessgroupvisitorname =
		' @accessgroupvisitorname". The group id is formatted into the text, and the visit ids
		' pass through ToIdList.
		Query = String.Format("{0} UPDATE {1} SET {2}=1, [needtosync]=1, {3} = {4}, {5} = @{5} WHERE id in ( {6} );", Query + System.Environment.NewLine, TABLE_NAME, FIELD_ISASSIGNACCESSGROUPRIGHTSTOHOST, FIELD_ACCESSGROUPVISITORID, accessgroupid, FIELD_ACCESSGROUPVISITORNAME, ToIdList(vid))
		cmd = New SqlTransactionCommand(session.Transaction, _provider)
		cmd.QueryText = Query
		' A Nothing name is stored as an empty string.
		cmd.AddNamedParameter(FIELD_ACCESSGROUPVISITORNAME, If(accessgroupname, String.Empty))
		cmd.ExecuteNonQuery()

	End Sub

	''' <summary>
	''' Sets the card identity to 0 on the listed visits, which takes them out of the
	''' VirtualCardDelete filter.
	''' </summary>
	Public Sub DeleteVirtualCardRemoveAccessGroupRightFromCard(ByVal session As ServiceSession, ByVal vid As String) Implements IVisitOccasionServices.DeleteVirtualCardRemoveAccessGroupRightFromCard

		Dim Query As String = String.Empty
		Dim cmd As SqlTransactionCommand

		Query = String.Format("{0} UPDATE {1} SET {2}=0, [needtosync]=1 WHERE id in ( {3} );", Query + System.Environment.NewLine, TABLE_NAME, FIELD_VISITORRCOCARDIDENTITY, ToIdList(vid))
		cmd = New SqlTransactionCommand(session.Transaction, _provider)
		cmd.QueryText = Query
		cmd.ExecuteNonQuery()

	End Sub


	''' <summary>
	''' Writes 1 to the sign-out message flag, so the VirtualCardSignoutMessage filter, which
	''' requires 0, no longer returns these visits.
	''' </summary>
	Public Sub UpdateIsSignOutMessage(ByVal session As ServiceSession, ByVal vid As String) Implements IVisitOccasionServices.UpdateIsSignOutMessage

		Dim Query As String = String.Empty
		Dim cmd As SqlTransactionCommand

		Query = String.Format("{0} UPDATE {1} SET {2}=1, [needtosync]=1 WHERE id in ( {3} );", Query + System.Environment.NewLine, TABLE_NAME, FIELD_ISSIGNOUTMESSAGESENT, ToIdList(vid))
		cmd = New SqlTransactionCommand(session.Transaction, _provider)
		cmd.QueryText = Query
		cmd.ExecuteNonQuery()

	End Sub


	''' <summary>
	''' Writes 1 to the sign-in message flag, so the VirtualCardSigninMessage filter no longer
	''' returns these visits.
	''' </summary>
	Public Sub UpdateIsSignInMessage(ByVal session As ServiceSession, ByVal vid As String) Implements IVisitOccasionServices.UpdateIsSignInMessage

		Dim Query As String = String.Empty
		Dim cmd As SqlTransactionCommand

		Query = String.Format("{0} UPDATE {1} SET {2}=1, [needtosync]=1 WHERE id in ( {3} );", Query + System.Environment.NewLine, TABLE_NAME, FIELD_ISSIGNINMESSAGESENT, ToIdList(vid))
		cmd = New SqlTransactionCommand(session.Transaction, _provider)
		cmd.QueryText = Query
		cmd.ExecuteNonQuery()

	End Sub

	''' <summary>
	''' Deletion by location runs entirely in the stored procedure. This method only passes the
	''' location id.
	''' </summary>
	Public Sub DeleteByLocation(ByVal session As ServiceSession, ByVal locationID As Long) Implements IVisitOccasionServices.DeleteByLocation

		Dim spc As SqlTransactionCommand
		spc = New SqlTransactionCommand(session.Transaction, _provider, "[sp_VisitOccasion_DeleteByLocation]")
		spc.AddNamedParameter("@LocationID", locationID)
		spc.ExecuteStoreProcedure()

	End Sub

	''' <summary>
	''' Moves every live row and then every history row to one location. Neither statement has a
	''' WHERE clause, and neither row count is checked.
	''' </summary>
	Public Sub UpdateLocation(ByVal session As ServiceSession, ByVal locationID As Long) Implements IVisitOccasionServices.UpdateLocation

		Dim Query As String = String.Empty
		Dim cmd As SqlTransactionCommand
		Dim updatedByDefault As Int32 = Nothing

		' Ends after the SET list, so the update applies to every row of the live table,
		' soft-deleted rows included.
		Query = String.Format("UPDATE {0} SET 
                                                {1} = {2}{3},
                                                {4} = {5}{6}", TABLE_NAME, FIELD_LOCATIONID, PARAMCHAR, FIELD_LOCATIONID, "needtosync", PARAMCHAR, "needtosync")
		cmd = New SqlTransactionCommand(session.Transaction, _provider, Query)
		cmd.QueryText = Query
		cmd.AddNamedParameter(FIELD_LOCATIONID, locationID)
		cmd.AddNamedParameter("needtosync", 1, DbType.Int16)
		updatedByDefault = cmd.ExecuteNonQuery()

		Dim spc As SqlTransactionCommand
		' The history update sets no needtosync, which matches the other history writes in this
		' class.
		spc = New SqlTransactionCommand(session.Transaction, _provider, QUERY_UPDATE_LOCATION_HISTORY)
		spc.QueryText = QUERY_UPDATE_LOCATION_HISTORY
		spc.AddNamedParameter(FIELD_LOCATIONID, locationID)
		spc.ExecuteNonQuery()

	End Sub

	''' <summary>
	''' Writes the confirmation id and validation state through the save command, which gets its
	''' target row from vo.
	''' </summary>
	Public Sub UpdatePrebookStatus(ByVal session As ServiceSession, ByVal vo As VisitOccasion) Implements IVisitOccasionServices.UpdatePrebookStatus
		Dim sb As New SqlSaveBOCommand(session.Transaction, _provider, vo, TABLE_NAME)

		sb.AddNamedParameter(FIELD_PREBOOKCONFIRMID, vo.PrebookConfirmID)
		sb.AddNamedParameter(FIELD_ISVALIDATED, vo.IsValidated)
		sb.AddNamedParameter("needtosync", 1, DbType.Int16)

		sb.Execute()
	End Sub

	''' <summary>
	''' Returns the host's latest presence row that is open or ended before its valid-to time, or
	''' Nothing when there is none.
	''' </summary>
	Public Function GetLastByHostID(ByVal session As ServiceSession, ByVal hostID As Long, ByVal udfSets As UserDefinedFieldSettings) As VisitOccasion Implements IVisitOccasionServices.GetLastByHostID
		Dim getoption As New GetListOptions
		Dim Query As String = String.Empty

		' ORDER BY id DESC with TOP(1) takes the most recently created matching row.
		Query = "SELECT TOP(1) * FROM visitoccasion WHERE isrowdeleted = 0 AND visitorid = 0 And (endtime Is Null Or endtime < vaildtotime) And (hostid = @hostid) ORDER BY id DESC"

		Dim cmd As SqlTransactionCommand = New SqlTransactionCommand(session.Transaction, _provider)
		cmd.QueryText = Query

		cmd.AddNamedParameter(FIELD_HOSTID, hostID)

		' A fresh GetListOptions leaves the images, UDF, host, visitor and location flags at their
		' defaults. The mapping follows those defaults, and SELECT * supplies every column it
		' might read.
		Dim result As List(Of VisitOccasion) = GetList(udfSets, session, getoption, cmd)
		If result.Count = 0 Then Return Nothing

		Return result.Item(0)

	End Function


	''' <summary>
	''' True when any live row that is not soft-deleted already has this pincode. A NULL pincode
	''' counts as 0, so a query for 0 also matches rows without one.
	''' </summary>
	Public Function IsVisitorPinCodeNumberIsExist(ByVal session As ServiceSession, ByVal visitorPinCode As Integer) As Boolean Implements IVisitOccasionServices.IsVisitorPinCodeNumberIsExist

		Try
			Dim Query As String = String.Empty
			' The nolock hint reads without shared locks, so rows from uncommitted transactions
			' can be counted.
			Query = "SELECT COUNT(*) FROM visitoccasion with (nolock) WHERE isrowdeleted = 0 AND isnull(pincode,0)=@visitorpincode"

			Dim cmd As SqlTransactionCommand = New SqlTransactionCommand(session.Transaction, _provider, Query)
			cmd.AddNamedParameter("visitorpincode", visitorPinCode)
			Dim result As Integer = cmd.ExecuteScalarInt32(0)
			If result > 0 Then
				Return True
			Else
				Return False
			End If

		Catch ex As Exception
			' Any failure, including a database error, is reported as false, the same as not
			' found.
			Return False
		End Try


	End Function

	''' <summary>
	''' Returns the visitor's latest visit that is open or ended before its valid-to time, or
	''' Nothing. It uses the same default options and mapping path as GetLastByHostID.
	''' </summary>
	Public Function GetLastByVisitorID(ByVal session As ServiceSession, ByVal visitorID As Long, ByVal udfSets As UserDefinedFieldSettings) As VisitOccasion Implements IVisitOccasionServices.GetLastByVisitorID

		Dim getoption As New GetListOptions
		Dim Query As String = String.Empty

		' Unlike the host lookup, there is no visitorid = 0 test, because the visitor id itself
		' selects the rows.
		Query = "SELECT TOP(1) * FROM visitoccasion WHERE isrowdeleted = 0 AND (endtime Is Null Or endtime < vaildtotime) And (visitorid = @visitorid) ORDER BY id DESC"

		Dim cmd As SqlTransactionCommand = New SqlTransactionCommand(session.Transaction, _provider)
		cmd.QueryText = Query

		cmd.AddNamedParameter(FIELD_VISITORID, visitorID)

		Dim result As List(Of VisitOccasion) = GetList(udfSets, session, getoption, cmd)
		If result.Count = 0 Then Return Nothing

		Return result.Item(0)

	End Function

	''' <summary>
	''' True only when the visit exists, is not soft-deleted, is a booking and has its badge
	''' printed.
	''' </summary>
	Public Function GetPrebookedBadgeIsPrinted(ByVal session As ServiceSession, ByVal visitOccasionID As Long) As Boolean Implements IVisitOccasionServices.GetPrebookedBadgeIsPrinted

		Dim getoption As New GetListOptions
		Dim Query As String = String.Empty

		' COUNT(1) on an id filter gives 0 or 1, so any count above 0 means true.
		Query = "SELECT COUNT(1) FROM visitoccasion WHERE isrowdeleted = 0 AND id = @id AND preebookvisitdate IS NOT NULL AND isbadgeprinted = 1"
		Dim cmd As SqlTransactionCommand = New SqlTransactionCommand(session.Transaction, _provider)
		cmd.QueryText = Query
		cmd.AddNamedParameter("id", visitOccasionID)
		Dim result As Integer = cmd.ExecuteScalarInt32(0)
		If result > 0 Then
			Return True
		End If
		Return False

	End Function

	''' <summary>
	''' Sets the badge-printed flag on the given id, with no booking or row-count check.
	''' </summary>
	Public Sub UpdatePrebookedBadgeIsPrinted(ByVal session As ServiceSession, ByVal visitOccasionID As Long, ByVal BadgeIsPrinted As Boolean) Implements IVisitOccasionServices.UpdatePrebookedBadgeIsPrinted

		Dim Query As String = String.Empty
		Query = "UPDATE [visitoccasion] SET isbadgeprinted = @isbadgeprinted, needtosync = @needtosync WHERE id = @id"

		Dim cmd As SqlTransactionCommand = New SqlTransactionCommand(session.Transaction, _provider)
		cmd.QueryText = Query
		cmd.AddNamedParameter("id", visitOccasionID)
		cmd.AddNamedParameter(FIELD_ISBADGEPRINTED, BadgeIsPrinted)
		cmd.AddNamedParameter("needtosync", 1, DbType.Int16)
		cmd.ExecuteNonQuery()

	End Sub

	''' <summary>
	''' Reads the dashboard counters from the stored procedure. If it returns no row, the counters
	''' keep the values of a new VisitStatusCounts.
	''' </summary>
	Public Function GetVisitStatusCount(ByVal session As ServiceSession, ByVal options As IVisitOccasionServices.GetVisitStatusCountOptions) As VisitStatusCounts Implements IVisitOccasionServices.GetVisitStatusCount

		Dim spc As SqlTransactionCommand
		Dim reader As GenericSqlDataReader
		Dim statusCounts As VisitStatusCounts
		spc = New SqlTransactionCommand(session.Transaction, _provider, "[sp_GetVisitStatusCount]")
		spc.AddNamedParameter("@LocationID", options.LocationID)
		spc.AddNamedParameter("@ManualLogout", options.ManualLogout)
		spc.AddNamedParameter("@IsViewTodaysPrebooked", options.IsViewTodaysPrebooked)
		spc.AddNamedParameter("@PrebookScope", options.PrebookScope)
		spc.AddNamedParameter("@UseWifiDayCode", options.UseWifiDayCode)
		spc.AddNamedParameter("@IsViewPrebooked", options.IsViewPrebookedVisit)
		spc.AddNamedParameter("@IsViewPreRegistred", options.IsViewPreRegisteredVisit)

		' The command type is set explicitly here because this call reads rows through
		' ExecuteReader rather than ExecuteStoreProcedure.
		spc.SetCommandType(CommandType.StoredProcedure)
		statusCounts = New VisitStatusCounts
		reader = spc.ExecuteReader
		Using reader
			' Each row overwrites all counters, so with more than one row the last one wins.
			While reader.Read
				statusCounts.ActiveVisitCount = reader.GetInt32("ActiveVisitCount")
				statusCounts.TodaysVisitCount = reader.GetInt32("TodaysVisitCount")
				statusCounts.PrebookVisitCount = reader.GetInt32("PrebookVisitCount")
				statusCounts.WifiCount = reader.GetInt32("WifiCount")
				statusCounts.StaffLoggedInCount = reader.GetInt32("StaffLoggedInCount")
				statusCounts.TempLogoutCount = reader.GetInt32("TempLogoutCount")
				statusCounts.OldVisitCount = reader.GetInt32("OldVisitCount")
				statusCounts.ApplicationBuildNo = reader.GetInt32("ApplicationBuildNo")
				statusCounts.SyncStatus = reader.GetInt32("SyncStatus")
			End While
		End Using
		Return statusCounts

	End Function

	''' <summary>
	''' Counts config rows under the 'cloudsync' key whose lastupdated is more than 315 seconds
	''' before now by the database clock. Returns 0 when none match.
	''' </summary>
	Public Function GetCloudSyncStatus(ByVal session As ServiceSession) As Integer Implements IVisitOccasionServices.GetCloudSyncStatus
		Dim Query As String = String.Empty
		Dim cmd As SqlTransactionCommand
		' DATEADD adds 315 seconds to lastupdated, and the row counts only once the current time
		' has passed that point.
		Query = "Select count(*) from Xmlconfigdata WHERE [configkey] ='cloudsync' AND GETDATE() > DATEADD(second, 315, [lastupdated])"
		cmd = New SqlTransactionCommand(session.Transaction, _provider)
		cmd.QueryText = Query
		Return cmd.ExecuteScalarInt32(0)
	End Function

	''' <summary>
	''' Passes days and hours to the procedure, which selects and removes old bookings.
	''' </summary>
	Public Sub DeleteOlderPrebooked(ByVal session As ServiceSession, ByVal olderPrebookedDays As Integer, ByVal olderPrebookedHours As Integer) Implements IVisitOccasionServices.DeleteOlderPrebooked

		Dim spc As SqlTransactionCommand
		spc = New SqlTransactionCommand(session.Transaction, _provider, "[sp_VisitOccasion_DeleteOlderPrebooked]")
		spc.AddNamedParameter("@OlderPrebookedDays", olderPrebookedDays)
		spc.AddNamedParameter("@OlderPrebookedHours", olderPrebookedHours)
		spc.ExecuteStoreProcedure()

	End Sub

	''' <summary>
	''' Calls the procedure with no parameters, so it decides which visits to sign out.
	''' </summary>
	Public Sub NextDayAutoLoggedOut(ByVal session As ServiceSession) Implements IVisitOccasionServices.NextDayAutoLoggedOut

		Dim spc As SqlTransactionCommand
		spc = New SqlTransactionCommand(session.Transaction, _provider, "[sp_NextDayAutoLoggedOut]")
		spc.ExecuteStoreProcedure()

	End Sub

	''' <summary>
	''' Returns the badge id of the given row, including soft-deleted rows, or an empty string when
	''' the scalar is missing.
	''' </summary>
	Public Function GetBadgeID(ByVal session As ServiceSession, ByVal visitOccasionID As Long) As String Implements IVisitOccasionServices.GetBadgeID

		Dim Query As String = String.Empty
		Dim cmd As SqlTransactionCommand

		Query = String.Format("SELECT {0} FROM [visitoccasion] WHERE id = @id", FIELD_VISITORBADGEID)
		cmd = New SqlTransactionCommand(session.Transaction, _provider)
		cmd.QueryText = Query
		cmd.AddNamedParameter("id", visitOccasionID)

		Return cmd.ExecuteScalarString("")

	End Function


	''' <summary>
	''' Closes every host presence row still open whose valid-to time has passed, setting its
	''' endtime to that valid-to time.
	''' </summary>
	Public Sub CheckOutStaffBulk(ByVal session As ServiceSession) Implements IVisitOccasionServices.CheckOutStaffBulk


		Dim Query As String = String.Empty
		Dim cmd As SqlTransactionCommand

		' Endtime is copied from vaildtotime in SQL, so each row keeps its own valid-to time as
		' its sign-out moment.
		Query = "UPDATE [visitoccasion] SET
                     [endtime]=[vaildtotime],
                     [needtosync] = @needtosync
               WHERE [visitorid]=0 AND 
                     [endtime] IS NULL AND
                     [vaildtotime] < @datetimenow"

		cmd = New SqlTransactionCommand(session.Transaction, _provider, Query)
		cmd.AddNamedParameter("needtosync", 1, DbType.Int16)
		' The cutoff comes from this machine's clock and not from GETDATE(), so the two clocks
		' must agree for the cutoff to match the other queries.
		cmd.AddNamedParameter("@datetimenow", DateTime.Now)
		cmd.QueryText = Query
		cmd.ExecuteNonQuery()

	End Sub


End Class
