' Reads staff users, units, and login and logout events from a database whose server and
' credentials come from the RCO settings, and turns the rows into Host, RCOUnit and RCOEvent
' objects. Every query goes through GetDataTable, which logs any error and still returns its
' table, so a failed query gives empty results instead of an exception. The event queries add a
' unit filter from GetSQLUnits. For each FkParam2, they keep only the newest event.
Imports System
Imports System.Drawing
Imports System.Collections
Imports System.Collections.Generic
Imports Alnovik.Common
Imports Alnovik.BusinessServices
Imports System.Data
Imports System.Data.SqlClient
Imports SolveZo.BusinessObjects.CollectionExtensionMethods

#Region " RcoHandler "

Public Class RcoHandler

	Private _localSettings As SolveZoLocalSettings

	'--------------------------------------------------------------------------------------------------------
	Sub New(ByVal localSettings As SolveZoLocalSettings)
		_localSettings = localSettings
	End Sub

	'--------------------------------------------------------------------------------------------------------
	Public Function GetStaffUserList() As Host.List

		Dim strSQL As String
		strSQL = "SELECT [PkUserNumber],FirstName,Lastname,Email,Address,City FROM  Users "
		Dim dt As DataTable
		dt = GetDataTable(strSQL)

		Dim hl As New Host.List

		Dim dr As DataRow
		Dim host As Host
		For Each dr In dt.Rows
			host = New Host
			host.ExternalID = dr("PkUserNumber").ToString
			' FullName joins the first and last names with one space; a NULL column reads as empty
			' text through ToString.
			host.FullName = dr("FirstName").ToString & " " & dr("Lastname").ToString
			host.Email = dr("Email").ToString
			host.Address = dr("Address").ToString
			host.City = dr("City").ToString
			hl.Add(host)
		Next

		Return hl

	End Function

	'--------------------------------------------------------------------------------------------------------
	Public Function GetStaffUserDictionary() As Host.DictionaryString

		Dim d As New Host.DictionaryString
		Dim l As Host.List
		l = GetStaffUserList()

		Dim host As Host
		For Each host In l
			d.Add(host.ExternalID, host)
		Next

		Return d

	End Function

	'--------------------------------------------------------------------------------------------------------
	Public Function GetUnits() As RCOUnitsList

		Dim strSQL As String
		strSQL = "SELECT PkUnitNumber, name FROM Units ORDER BY name"

		Dim dt As DataTable
		dt = GetDataTable(strSQL)

		Dim l As New RCOUnitsList

		Dim dr As DataRow

		Dim u As RCOUnit
		For Each dr In dt.Rows
			u = New RCOUnit
			u.PkUnitNumber = Convert.ToInt32(dr("PkUnitNumber").ToString)
			u.Name = dr("Name").ToString
			l.Add(u)
		Next

		Return l

	End Function

	'--------------------------------------------------------------------------------------------------------
	Private Function GetSQLUnits() As String

		Dim strSQL As String
		Dim i As Integer

		If _localSettings.RCOSettings.InOrOutUnitList.Count > 0 Then

			strSQL = " AND ("
			For i = 0 To _localSettings.RCOSettings.InOrOutUnitList.Count - 1
				If i = 0 Then
					strSQL = strSQL & " (Unit=" & _localSettings.RCOSettings.InOrOutUnitList(i).PkUnitNumber & ")"
				Else
					strSQL = strSQL & " OR (Unit=" & _localSettings.RCOSettings.InOrOutUnitList(i).PkUnitNumber & ")"
				End If
			Next i
			strSQL = strSQL & " )"

			Return strSQL

		Else

			Return String.Empty

		End If


	End Function

	'--------------------------------------------------------------------------------------------------------
	Public Function GetEventsLogedIn() As RCOEventList

		Dim strsql As String
		' Type 5 rows are logins. The filter writes the current time as yyyyMMddHHmmss digits,
		' keeps the first eight (the date) and appends 000000, so Eventtime is compared against
		' midnight.
		strsql = "SELECT Number,Unit,Eventtime, FkParam2 FROM Events WHERE Type = 5"
		'Only select today's events
		strsql = strsql & " and convert(numeric(15),Eventtime) >= convert(numeric(15),substring(convert(varchar,convert(numeric(15),replace(replace(replace(convert(varchar,getdate(),120),'-',''),' ',''),':',''))),0,9)+'000000')"
		'Limit units
		strsql = strsql & GetSQLUnits()

		' Descending order is required: the loop keeps the first row it sees for each FkParam2,
		' which is that key's newest event.
		strsql = strsql & " Order by [EventTime] desc "

		Dim dt As DataTable
		dt = GetDataTable(strsql)

		Dim l As New RCOEventList
		Dim d As New Dictionary(Of Integer, RCOEvent)

		Dim dr As DataRow
		Dim e As RCOEvent
		For Each dr In dt.Rows
			e = New RCOEvent
			' Values are converted from their ToString text, so a NULL column gives an empty
			' string and Convert.ToInt32 throws.
			e.Number = Convert.ToInt32(dr("Number").ToString)
			e.UnitID = Convert.ToInt32(dr("Unit").ToString)
			e.EventTime = dr("Eventtime").ToString
			e.FkParam2 = Convert.ToInt32(dr("FkParam2").ToString)

			If Not d.ContainsKey(e.FkParam2) Then
				d.Add(e.FkParam2, e)
				l.Add(e)
			End If

		Next

		Return l

	End Function

	'--------------------------------------------------------------------------------------------------------
	Public Function GetEventsLogedOut() As RCOEventList

		Dim strSQL As String
		' Type 6 rows are logouts. Here the cutoff is the current time minus one day with its
		' separators removed, so the window is the last 24 hours rather than since midnight.
		strSQL = "SELECT Number,Unit,Eventtime, FkParam2 FROM Events WHERE Type = 6"
		strSQL = strSQL & " and convert(numeric(15),Eventtime) >= convert(numeric(15),replace(replace(replace(convert(varchar,getdate()-1,120),'-',''),' ',''),':',''))"
		'Limit units
		strSQL = strSQL & GetSQLUnits()
		strSQL = strSQL & " Order by [EventTime] desc "

		Dim dt As DataTable
		dt = GetDataTable(strSQL)

		Dim l As New RCOEventList
		Dim d As New Dictionary(Of Integer, RCOEvent)

		Dim dr As DataRow
		Dim e As RCOEvent
		For Each dr In dt.Rows
			e = New RCOEvent
			e.Number = Convert.ToInt32(dr("Number").ToString)
			e.UnitID = Convert.ToInt32(dr("Unit").ToString)
			e.EventTime = dr("Eventtime").ToString
			e.FkParam2 = Convert.ToInt32(dr("FkParam2").ToString)

			If Not d.ContainsKey(e.FkParam2) Then
				d.Add(e.FkParam2, e)
				l.Add(e)
			End If

		Next

		Return l

	End Function

	'--------------------------------------------------------------------------------------------------------
	Private Function GetDataTable(ByVal sqlSyntax As String) As DataTable

		Dim dt As DataTable
		Dim csb As New SqlConnectionStringBuilder

		'Build cs for RCO database
		With _localSettings.RCOSettings
			csb.DataSource = .ServerName
			csb.UserID = .UserID
			csb.Password = .Password
			csb.InitialCatalog = .DatabaseName
		End With

		dt = New DataTable("tblQuery") 'Actually name does not matter

		Try
			Dim conn As New SqlConnection(csb.ConnectionString)
			Dim da As New SqlDataAdapter(sqlSyntax, conn)
			da.Fill(dt)
			da.Dispose()

		Catch ex As Exception
			LogEvent.AddEventLog("RcoHandler:GetDataTable", ex.Message, "SolveZo", EventLogEntryType.Error, 0)
		End Try

		Return dt

	End Function

End Class

#End Region

#Region " RCOUnit "

Public Class RCOUnit

	Public PkUnitNumber As Integer
	Public Name As String
	Public IsChecked As Boolean

	Sub New()
		PkUnitNumber = 0
		Name = String.Empty
		IsChecked = False
	End Sub

	Public Overrides Function ToString() As String
		Return Name
	End Function

End Class

#End Region

#Region " RCOUnitsList "

Public Class RCOUnitsList
	Inherits Generic.List(Of RCOUnit)

	Public Sub New()
	End Sub

End Class

#End Region

#Region " RCOUnitsDictionary "

Public Class RCOUnitsDictionary
	Inherits Dictionary(Of Integer, RCOUnit)

	Public Sub New()
	End Sub

	''' <summary>
	''' A null list gives an empty dictionary; for duplicate unit numbers, the first unit in list
	''' order is kept.
	''' </summary>
	Public Shared Function CastToDictinonary(ByVal list As RCOUnitsList) As RCOUnitsDictionary

		Dim u As New RCOUnitsDictionary
		Dim unit As RCOUnit

		If Not list Is Nothing Then
			For Each unit In list
				If Not u.ContainsKey(unit.PkUnitNumber) Then
					u.Add(unit.PkUnitNumber, unit)
				End If
			Next
		End If

		Return u

	End Function

End Class

#End Region

#Region " RCOEvent "

Public Class RCOEvent

	Public Number As Integer
	Public UnitID As Integer
	Public EventTime As String
	Public Type As Integer
	Public FkParam2 As Integer

	Public Sub New()
		Number = 0
		UnitID = 0
		Type = 0
		FkParam2 = 0
	End Sub

	''' <summary>
	''' EventTime must have at least 14 characters in yyyyMMddHHmmss order. Characters 0 to 7 are
	''' parsed as a yyyy-MM-dd date, and characters 8 to 9, 10 to 11 and 12 to 13 are added as
	''' hours, minutes and seconds.
	''' </summary>
	Public Function GetEventTime() As DateTime

		Dim strDate As String
		strDate = EventTime.Substring(0, 4) & "-" & EventTime.Substring(4, 2) & "-" & EventTime.Substring(6, 2)

		Dim dt As DateTime = Date.Parse(strDate)
		dt = dt.AddHours(Convert.ToDouble(EventTime.Substring(8, 2)))
		dt = dt.AddMinutes(Convert.ToDouble(EventTime.Substring(10, 2)))
		dt = dt.AddSeconds(Convert.ToDouble(EventTime.Substring(12, 2)))

		Return dt

	End Function

End Class

#End Region

#Region " RCOEventList "

Public Class RCOEventList
	Inherits Generic.List(Of RCOEvent)

	Public Sub New()
	End Sub

End Class

#End Region
