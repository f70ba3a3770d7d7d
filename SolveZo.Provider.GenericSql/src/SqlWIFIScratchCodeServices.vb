' Stores WiFi scratch codes in a pool table (wifiscratchcode) and records their use in a log table
' (wifiscratchcodelog). Every method builds a SqlTransactionCommand from the caller's transaction
' and the provider given to the constructor, so reads and writes run inside the transaction the
' caller passes in. Codes enter the pool through SaveCode or SaveCodeDayCode and are handed out by
' GetActiveKey or looked up by day. Their use is written to the log by SetCodeInformation and read
' back through GetLogList. ServiceToInactivCodes deactivates day codes whose date has passed.
Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices
Imports Alnovik.Provider.GenericSql
Imports Alnovik.BusinessServices

Public Class SqlWIFIScratchCodeServices
    Implements IWIFIScratchCodeServices

#Region "Constants"
    Public Const TABLE_NAME As String = "wifiscratchcode"
    Public Const TABLE_NAME_LOG As String = "wifiscratchcodelog"
    ''' <summary>
    ''' Names the column in the log table that holds a code's id, which GetLogList reads. The pool
    ''' table's own key column is plain id, as its queries show.
    ''' </summary>
    Public Const FIELD_ID As String = "wifiscratchcodeid"
    Public Const FIELD_KEY As String = "key"
    Public Const FIELD_VOID As String = "visitoccasionid"
    Public Const FIELD_VISITORID As String = "visitorid"
    Public Const FIELD_USEDTIME As String = "usedtime"
    Public Const FIELD_ISACTIVE As String = "isactive"
    Public Const FIELD_ADDEDTIME As String = "addedtime"
    Public Const FIELD_DATETOUSE As String = "datetouse"

    ''' <summary>
    ''' Appended last by GetLogList, after any WHERE_ACTIVE, so the newest uses come first.
    ''' </summary>
    Public Const ORDER_BY As String = " ORDER BY wifiscratchcodelog.usedtime desc  "
    ''' <summary>
    ''' Starts with AND, so it can only follow a query that already has a WHERE clause.
    ''' QUERY_SELECT_ALL and QUERY_SELECT_SEARCH both end in one.
    ''' </summary>
    Public Const WHERE_ACTIVE As String = " AND wifiscratchcodelog.isactive = @isactive  "

    Private Const QUERY_INSERT_KEY As String = "INSERT INTO [wifiscratchcode]([isactive],[key]) VALUES (@isactive, @key)"
    Private Const QUERY_INSERT_KEY_DAYCODE As String = "INSERT INTO [wifiscratchcode]([isactive]" _
        & " ,[datetouse] ,[key]) VALUES (@isactive, @datetouse, @key)"
    Private Const QUERY_INSERT_LOG As String = "INSERT INTO [wifiscratchcodelog]([isactive]" _
        & " ,[key],[visitoccasionid],[visitorid],[usedtime]" _
        & ") VALUES (@isactive, @key,@visitoccasionid,@visitorid,@usedtime)"
    Private Const QUERY_UPDATE_KEY As String = "UPDATE [wifiscratchcodelog] SET [visitoccasionid] = @visitoccasionid" _
        & " ,[visitorid] = @visitorid" _
        & " ,[usedtime] = @usedtime " _
        & " ,[isactive] = @isactive " _
        & " WHERE wifiscratchcodeid = @wifiscratchcodeid "
    Private Const QUERY_UPDATE_INACTIVE_KEY As String = "UPDATE [wifiscratchcode] SET [isactive] = 0 " _
        & " WHERE id = @Id "
    ''' <summary>
    ''' Compares datetouse with the current time minus one day. Rows with a NULL datetouse never
    ''' match, because a comparison with NULL is not true in SQL.
    ''' </summary>
    Private Const QUERY_UPDATE_SERVICE_INACTIVE_KEYS As String = "UPDATE [dbo].[wifiscratchcode] SET [isactive] = 0 WHERE [datetouse] < DATEADD(day, -1, GETDATE())"
    Private Const QUERY_UPDATE_CODE_DAY_CODE As String = "UPDATE [wifiscratchcode] SET [key] = @key," _
        & " datetouse =  @datetouse " _
        & " WHERE id = @id "
    Private Const QUERY_UPDATE_CODE As String = "UPDATE [wifiscratchcode] SET [key] = @key " _
        & " WHERE id = @id "
    ''' <summary>
    ''' The RIGHT OUTER JOIN keeps every log row even when no visit occasion matches, and the LEFT
    ''' OUTER JOIN keeps rows with no visitor. Those rows get NULL name, company, location and
    ''' computer columns. Style 120 turns usedtime into text of the form yyyy-mm-dd hh:mi:ss, so a
    ''' date fragment typed as the search text can match it.
    ''' </summary>
    Private Const QUERY_SELECT_SEARCH As String = "SELECT visitor.id, wifiscratchcodelog.wifiscratchcodeid, wifiscratchcodelog.visitorid, wifiscratchcodelog.usedtime, wifiscratchcodelog.isactive, wifiscratchcodelog.[key], visitor.company, visitor.fullname, location.locationname, visitoccasion.sourcecomputername " _
        & " FROM visitoccasion INNER JOIN location ON visitoccasion.locationid = location.id RIGHT OUTER JOIN wifiscratchcodelog ON visitoccasion.id = wifiscratchcodelog.visitoccasionid LEFT OUTER JOIN visitor ON wifiscratchcodelog.visitorid = visitor.id " _
        & " WHERE (visitor.fullname LIKE @search OR visitor.company LIKE @search OR wifiscratchcodelog.[key] LIKE @search OR location.locationname LIKE @search OR visitoccasion.sourcecomputername LIKE @search OR CONVERT(Varchar,wifiscratchcodelog.usedtime,120) LIKE @search) "
    ''' <summary>
    ''' WHERE (1=1) is always true. It gives WHERE_ACTIVE a WHERE clause to attach its leading AND
    ''' to when there is no search text.
    ''' </summary>
    Private Const QUERY_SELECT_ALL As String = "SELECT     visitor.id, wifiscratchcodelog.wifiscratchcodeid, wifiscratchcodelog.visitorid, wifiscratchcodelog.usedtime, wifiscratchcodelog.isactive, wifiscratchcodelog.[key], visitor.company, visitor.fullname, location.locationname, visitoccasion.sourcecomputername " _
        & "FROM visitoccasion INNER JOIN location ON visitoccasion.locationid = location.id RIGHT OUTER JOIN wifiscratchcodelog ON visitoccasion.id = wifiscratchcodelog.visitoccasionid LEFT OUTER JOIN visitor ON wifiscratchcodelog.visitorid = visitor.id " _
        & "WHERE ( 1=1) "
    Private Const QUERY_SELECT_ALL_CODE As String = "SELECT id, isactive, datetouse, [key] " _
        & "FROM wifiscratchcode "
    ''' <summary>
    ''' Sorted ascending by datetouse. In SQL Server, rows with a NULL date sort before dated ones.
    ''' </summary>
    Private Const QUERY_SELECT_NOTUSED_CODE As String = "SELECT id, isactive, datetouse, [key] " _
        & "FROM wifiscratchcode " _
        & "WHERE isactive = 1 " _
        & "ORDER BY Datetouse "
    ''' <summary>
    ''' Equality match, so it only finds codes whose stored datetouse is exactly the midnight value
    ''' that GetActiveKeyCodeByDay passes in.
    ''' </summary>
    Private Const QUERY_SELECT_ACTIVE_KEY_BY_DATE As String = "SELECT TOP 1 id,[key],isactive,datetouse " _
       & "FROM [wifiscratchcode]" _
       & " WHERE Isactive = 1 AND datetouse = @datetouse "
    Private Const QUERY_DELETE_KEY As String = "DELETE FROM [wifiscratchcode] WHERE id = @id "
    Private Const QUERY_DELETE_LOG As String = "DELETE FROM [wifiscratchcodelog] "
    ''' <summary>
    ''' Has no ORDER BY, so the server decides which active code is returned. The date is ignored,
    ''' so both undated and dated codes can be picked.
    ''' </summary>
    Private Const QUERY_SELECT_ACTIVE_KEY As String = "SELECT TOP 1 id,[key],isactive,datetouse " _
                & "FROM [wifiscratchcode]" _
                & " WHERE Isactive = 1"
    ''' <summary>
    ''' Counts only active pool codes; used and log rows are not included.
    ''' </summary>
    Private Const QUERY_SELECT_COUNT As String = "SELECT COUNT(*) FROM [wifiscratchcode] WHERE [isactive] = 1"

#End Region

#Region "Members"

    Private _provider As IDBProvider

#End Region

#Region "Constructor"

    Public Sub New(ByVal provider As IDBProvider)
        Me._provider = provider
    End Sub

#End Region

#Region "Methods"

    ''' <summary>
    ''' Takes one active code and, in the same transaction, sets its pool row to inactive, so a
    ''' later call does not return it again once the transaction commits. Returns Nothing when no
    ''' active code exists, and then no update is run. The returned object still carries the
    ''' IsActive value that was read, not the new inactive state, and DateToUse is not filled in.
    ''' </summary>
    Public Function GetActiveKey(ByVal tran As Alnovik.BusinessServices.IServiceTransaction) As WIFIScratchCode Implements IWIFIScratchCodeServices.GetActiveKey
        Dim cmd As New SqlTransactionCommand(tran, _provider, QUERY_SELECT_ACTIVE_KEY)
        Dim reader As GenericSqlDataReader = cmd.ExecuteReader()
        Dim scratchCode As WIFIScratchCode = Nothing

        Using reader
            While reader.Read()
                scratchCode = New WIFIScratchCode
                scratchCode.Id = reader.GetInt64("ID")
                scratchCode.Key = reader.GetString(FIELD_KEY)
                scratchCode.IsActive = reader.GetInt16Boolean(FIELD_ISACTIVE)
            End While
        End Using
        ' The deactivation must follow the reader's Using block, because the reader is closed
        ' there before a second command runs on the same transaction.
        If Not scratchCode Is Nothing Then
            Dim deactivateCmd As New SqlTransactionCommand(tran, _provider, QUERY_UPDATE_INACTIVE_KEY)
            deactivateCmd.AddNamedParameter("@Id", scratchCode.Id)
            deactivateCmd.ExecuteNonQuery()
        End If
        Return scratchCode
    End Function

    ''' <summary>
    ''' Unlike GetActiveKey, this leaves the code active. day.Date removes the time part, so a call
    ''' for 14:30 on some day looks for that day's midnight value. Returns Nothing when no active
    ''' code has that date.
    ''' </summary>
    Public Function GetActiveKeyCodeByDay(ByVal tran As Alnovik.BusinessServices.IServiceTransaction, ByVal day As Date) As WIFIScratchCode Implements IWIFIScratchCodeServices.GetActiveKeyCodeByDay
        Dim cmd As New SqlTransactionCommand(tran, _provider, QUERY_SELECT_ACTIVE_KEY_BY_DATE)
        cmd.AddNamedParameter("@datetouse", day.Date)

        Dim reader As GenericSqlDataReader = cmd.ExecuteReader()
        Dim scratchCode As WIFIScratchCode = Nothing

        Using reader
            ' TOP 1 in the query means this loop runs at most once.
            While reader.Read()
                scratchCode = New WIFIScratchCode
                scratchCode.Id = reader.GetInt64("ID")
                scratchCode.Key = reader.GetString(FIELD_KEY)
                scratchCode.IsActive = reader.GetInt16Boolean(FIELD_ISACTIVE)
                scratchCode.DateToUse = reader.GetDateTime(FIELD_DATETOUSE, Date.MinValue)
            End While
        End Using
        Return scratchCode
    End Function

    Public Function GetLogList(ByVal tran As Alnovik.BusinessServices.IServiceTransaction, ByVal searchOptions As SearchOptions) As WIFIScratchCodeList Implements IWIFIScratchCodeServices.GetLogList
        Dim query As String = QUERY_SELECT_ALL
        Dim cmd As New SqlTransactionCommand(tran, _provider)
        ' The search text is wrapped in % on both sides, so it matches anywhere in the name,
        ' company, key, location, computer name or formatted used time.
        If Not String.IsNullOrEmpty(searchOptions.Key) Then
            query = QUERY_SELECT_SEARCH
            cmd.AddNamedParameter("@search", "%" & searchOptions.Key & "%")
        End If
        ' All means no filter on isactive.
        If searchOptions.Active <> SolveZo.BusinessServices.SearchOptions.ActiveState.All Then
            query &= WHERE_ACTIVE
            ' The enum value is passed as its integer, so its numbers must match what the isactive
            ' column stores.
            cmd.AddNamedParameter("@isactive", CInt(searchOptions.Active))
        End If
        cmd.QueryText = query & ORDER_BY
        Dim reader As GenericSqlDataReader = cmd.ExecuteReader()
        Dim scratchCode As WIFIScratchCode = Nothing
        Dim scratchCodeList As New WIFIScratchCodeList

        Using reader
            While reader.Read()
                scratchCode = New WIFIScratchCode
                scratchCode.Id = reader.GetInt64(FIELD_ID)
                scratchCode.Key = reader.GetString(FIELD_KEY)
                ' These columns come through outer joins and can be NULL for log rows with no
                ' visit or visitor.
                scratchCode.Occasion.Visitor.FullName = reader.GetString("fullname")
                scratchCode.Occasion.Visitor.Company = reader.GetString("company")
                scratchCode.Occasion.Location.LocationName = reader.GetString("locationname")
                scratchCode.Occasion.CheckInSource.ComputerName = reader.GetString("sourcecomputername")
                scratchCode.IsActive = reader.GetInt16Boolean(FIELD_ISACTIVE)
                ' Date.MinValue is passed as the fallback for a missing used time.
                scratchCode.UsedTime = reader.GetDateTime(FIELD_USEDTIME, Date.MinValue)
                scratchCodeList.Add(scratchCode)
            End While
        End Using
        Return scratchCodeList
    End Function

    ''' <summary>
    ''' Inserts a code without a datetouse. It is still available to GetActiveKey, whose query
    ''' ignores the date.
    ''' </summary>
    Public Sub SaveCode(ByVal tran As Alnovik.BusinessServices.IServiceTransaction, ByVal scratchCode As WIFIScratchCode) Implements IWIFIScratchCodeServices.SaveCode
        Dim cmd As New SqlTransactionCommand(tran, _provider, QUERY_INSERT_KEY)
        ' Parameter names here are the bare column names, with no @ prefix.
        cmd.AddNamedParameter(FIELD_ISACTIVE, scratchCode.IsActive)
        cmd.AddNamedParameter(FIELD_KEY, scratchCode.Key)
        cmd.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' DateToUse is stored as given. GetActiveKeyCodeByDay matches on a midnight value, so a date
    ''' with a time part would never be found by day.
    ''' </summary>
    Public Sub SaveCodeDayCode(ByVal tran As Alnovik.BusinessServices.IServiceTransaction, ByVal scratchCode As WIFIScratchCode) Implements IWIFIScratchCodeServices.SaveCodeDayCode
        Dim cmd As New SqlTransactionCommand(tran, _provider, QUERY_INSERT_KEY_DAYCODE)
        cmd.AddNamedParameter(FIELD_ISACTIVE, scratchCode.IsActive)
        cmd.AddNamedParameter(FIELD_DATETOUSE, scratchCode.DateToUse)
        cmd.AddNamedParameter(FIELD_KEY, scratchCode.Key)
        cmd.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' Writes a new log row instead of changing the pool row, copying the key text together with
    ''' the visit occasion id and its visitor's id. vo and vo.Visitor must be set, since their IDs
    ''' are read directly.
    ''' </summary>
    Public Sub SetCodeInformation(ByVal tran As Alnovik.BusinessServices.IServiceTransaction, ByVal scratchCode As WIFIScratchCode, ByVal vo As VisitOccasion) Implements IWIFIScratchCodeServices.SetCodeInformation
        Dim cmd As New SqlTransactionCommand(tran, _provider, QUERY_INSERT_LOG)
        cmd.AddNamedParameter(FIELD_ISACTIVE, scratchCode.IsActive)
        cmd.AddNamedParameter(FIELD_USEDTIME, scratchCode.UsedTime)
        cmd.AddNamedParameter(FIELD_VOID, vo.ID.Number)
        cmd.AddNamedParameter(FIELD_VISITORID, vo.Visitor.ID.Number)
        cmd.AddNamedParameter(FIELD_KEY, scratchCode.Key)
        cmd.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' Returns the number of active pool codes, passing 0 to ExecuteScalarInt64.
    ''' </summary>
    Public Function GetCount(ByVal session As Alnovik.BusinessServices.IServiceTransaction) As Long Implements IWIFIScratchCodeServices.GetCount
        Dim cmd As New SqlTransactionCommand(session, _provider, QUERY_SELECT_COUNT)
        Return cmd.ExecuteScalarInt64(0)
    End Function
    ''' <summary>
    ''' Removes only the pool row. Log rows keep their own copy of the key and are left as they are.
    ''' </summary>
    Public Sub DeleteCode(ByVal tran As Alnovik.BusinessServices.IServiceTransaction, ByVal scratchCode As WIFIScratchCode) Implements IWIFIScratchCodeServices.DeleteCode
        Dim cmd As New SqlTransactionCommand(tran, _provider, QUERY_DELETE_KEY)
        cmd.AddNamedParameter("ID", scratchCode.Id)
        cmd.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' Has no WHERE clause, so it clears the whole usage log.
    ''' </summary>
    Public Sub DeleteCodeLog(ByVal tran As Alnovik.BusinessServices.IServiceTransaction) Implements IWIFIScratchCodeServices.DeleteCodeLog
        Dim cmd As New SqlTransactionCommand(tran, _provider, QUERY_DELETE_LOG)
        cmd.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' Returns active pool codes ordered by datetouse, with no date filled in as Date.MinValue.
    ''' </summary>
    Public Function GetCodeList(ByVal tran As Alnovik.BusinessServices.IServiceTransaction, ByVal searchOptions As SearchOptions) As WIFIScratchCodeList Implements IWIFIScratchCodeServices.GetCodeList
        Dim query As String = QUERY_SELECT_NOTUSED_CODE
        Dim cmd As New SqlTransactionCommand(tran, _provider)
        cmd.QueryText = query
        Dim reader As GenericSqlDataReader = cmd.ExecuteReader()
        Dim scratchCode As WIFIScratchCode = Nothing
        Dim scratchCodeList As New WIFIScratchCodeList

        Using reader
            While reader.Read()
                scratchCode = New WIFIScratchCode
                scratchCode.Id = reader.GetInt64("Id")
                scratchCode.Key = reader.GetString(FIELD_KEY)
                scratchCode.IsActive = reader.GetInt16Boolean(FIELD_ISACTIVE)
                scratchCode.DateToUse = reader.GetDateTime(FIELD_DATETOUSE, Date.MinValue)
                scratchCodeList.Add(scratchCode)
            End While
        End Using
        Return scratchCodeList
    End Function

    ''' <summary>
    ''' Changes only the key. The code's active state and date stay as they are.
    ''' </summary>
    Public Sub UpdateCode(ByVal tran As Alnovik.BusinessServices.IServiceTransaction, ByVal scratchCode As WIFIScratchCode) Implements IWIFIScratchCodeServices.UpdateCode
        Dim cmd As New SqlTransactionCommand(tran, _provider, QUERY_UPDATE_CODE)
        cmd.AddNamedParameter("ID", scratchCode.Id)
        cmd.AddNamedParameter(FIELD_KEY, scratchCode.Key)
        cmd.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' Example: a code dated yesterday is stored as yesterday at midnight. Any run after midnight
    ''' today computes a cutoff later than that value on the previous day, so the code becomes
    ''' inactive, while today's code stays active.
    ''' </summary>
    Public Sub ServiceToInactivCodes(ByVal tran As Alnovik.BusinessServices.IServiceTransaction) Implements IWIFIScratchCodeServices.ServiceToInactivCodes
        Dim cmd As New SqlTransactionCommand(tran, _provider, QUERY_UPDATE_SERVICE_INACTIVE_KEYS)
        cmd.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' Changes the key and date together. The stored date should be a midnight value so
    ''' GetActiveKeyCodeByDay can still match it.
    ''' </summary>
    Public Sub UpdateCodeDayCode(ByVal tran As Alnovik.BusinessServices.IServiceTransaction, ByVal scratchCode As WIFIScratchCode) Implements IWIFIScratchCodeServices.UpdateCodeDayCode
        Dim cmd As New SqlTransactionCommand(tran, _provider, QUERY_UPDATE_CODE_DAY_CODE)
        cmd.AddNamedParameter("ID", scratchCode.Id)
        cmd.AddNamedParameter(FIELD_DATETOUSE, scratchCode.DateToUse)
        cmd.AddNamedParameter(FIELD_KEY, scratchCode.Key)
        cmd.ExecuteNonQuery()
    End Sub
#End Region

End Class
