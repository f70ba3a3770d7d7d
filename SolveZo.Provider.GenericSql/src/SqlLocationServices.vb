' Reads, counts, saves and soft-deletes locations in the location table, and cascades a location
' delete to its group and user links and its visit occasions. The select and count texts are built
' once per instance with String.Format and exclude soft-deleted rows. Get, GetList and
' GetDictionary share the private GetList overload, which turns a reader into Location objects;
' they differ only in the command they pass in. Delete assembles one multi-statement batch and
' runs it as a single command in the session's transaction.
Imports SolveZo.BusinessServices
Imports SolveZo.BusinessObjects
Imports Alnovik.BusinessServices
Imports Alnovik.Provider.GenericSql

Public Class SqlLocationServices
    Implements ILocationServices

    Private _provider As IDBProvider

    Public Const TABLE_NAME As String = "location"
    Public Const FIELD_LOCATIONNAME As String = "locationname"
    Public Const FIELD_ISDEFAULT As String = "isdefault"
    Public Const FIELD_SUBLOCATIONNAME As String = "sublocationname"

    ''' <summary>
    ''' Resolves to "SELECT * FROM  location WHERE isrowdeleted=0"; the count text is formatted from
    ''' the same pieces.
    ''' </summary>
    Private QUERY_SELECT_ALL As String = String.Format("SELECT * FROM  {0} WHERE {1}=0", TABLE_NAME, "isrowdeleted")
    Private QUERY_SELECT_FROM_ID As String = String.Format("{0} AND {1}=@{2}", QUERY_SELECT_ALL, "id", "id")
    Private QUERY_COUNT As String = String.Format("SELECT COUNT(*) FROM {0}  WHERE {1}=0", TABLE_NAME, "isrowdeleted")

    Public Sub New(ByVal provider As IDBProvider)
        _provider = provider
    End Sub

    Public Sub Delete(ByVal session As ServiceSession, ByVal location As Location) Implements ILocationServices.Delete
        ' Passes the numeric id on as text, so a single location goes through the same id-list
        ' path as a comma-separated list.
        Delete(session, location.ID.Number.ToString)
    End Sub

    Public Sub Delete(ByVal session As ServiceSession, ByVal boString As String) Implements BusinessServices.ILocationServices.Delete
        '-- Deleting a location will also delete the following :-
        '-- 1) Mark all location grouping for this location as deleted
        '-- 2) Mark all visit occasion related to the location as deleted
        '-- 3) User - Location association


        Dim query As String = String.Empty
        ' An empty string, or Nothing, which compares equal to it, means every location: the three
        ' updates run with no WHERE clause and flag all rows of location, grouplocation and
        ' userlocation.
        If boString = String.Empty Then
            query = String.Format("{0} UPDATE [location] SET [isrowdeleted]=1, [needtosync]=1;", query + Environment.NewLine)
            query = String.Format("{0} UPDATE [grouplocation] SET [isrowdeleted]=1, [needtosync]=1;", query + Environment.NewLine)
            query = String.Format("{0} UPDATE [userlocation] SET [isrowdeleted]=1, [needtosync]=1;", query + Environment.NewLine)
        Else
            ' The ids are pasted into the SQL text rather than bound as parameters, so they are
            ' first reduced to plain integers.
            boString = ToSafeIdList(boString)
            query = String.Format("{0} UPDATE [location] SET [isrowdeleted]=1, [needtosync]=1 WHERE id IN(", query + Environment.NewLine)
            query = query + boString + ");"
            query = String.Format("{0} UPDATE [grouplocation] SET [isrowdeleted]=1, [needtosync]=1 WHERE locationid IN(", query + Environment.NewLine)
            query = query + boString + ");"
            query = String.Format("{0} UPDATE [userlocation] SET [isrowdeleted]=1, [needtosync]=1 WHERE locationid IN(", query + Environment.NewLine)
            query = query + boString + ");"
        End If
        ' This matches visit occasions whose location row is missing or soft-deleted. It runs after
        ' the location UPDATE above, so it also reaches the locations deleted in this same call.
        query = String.Format("{0} UPDATE [visitoccasion] SET [isrowdeleted]=1, [needtosync]=1 WHERE NOT EXISTS (SELECT id FROM [location] WHERE [location].id = [visitoccasion].[locationid] AND [location].[isrowdeleted]=0);", query + Environment.NewLine)
        ' These are hard deletes: history rows are removed outright, not flagged. This statement
        ' removes rows whose location no longer exists at all. The next removes rows whose
        ' location is soft-deleted, including locations flagged earlier in this same batch.
        query = String.Format("{0} DELETE FROM [visitoccasionhistory] WHERE NOT EXISTS (SELECT id FROM [location] WHERE [location].[id] = [visitoccasionhistory].[locationid]);", query + Environment.NewLine)
        query = String.Format("{0} DELETE FROM [visitoccasionhistory] WHERE EXISTS (SELECT id FROM [location] WHERE [location].[id] = [visitoccasionhistory].[locationid] AND [location].[isrowdeleted]=1);", query + Environment.NewLine)
        ' All statements go out as one command on the session's transaction, so every step of the
        ' cascade runs inside that one transaction.
        Dim cmd As New SqlTransactionCommand(session.Transaction, _provider)
        cmd.QueryText = query
        cmd.ExecuteNonQuery()
    End Sub

    '-- Keeps only the numeric ids of a comma separated list
    Private Shared Function ToSafeIdList(ByVal boString As String) As String
        ' Each part is trimmed, parsed as a Long and rewritten from the parsed value. For "3,
        ' x,007" the x is dropped and the result is "3,7".
        Dim ids As New List(Of String)
        For Each part As String In boString.Split(","c)
            Dim id As Long
            If Long.TryParse(part.Trim(), id) Then ids.Add(id.ToString())
        Next
        Return String.Join(",", ids)
    End Function

    Public Function [Get](ByVal tran As IServiceTransaction, ByVal locationID As Long) As Location Implements ILocationServices.Get
        Dim cmd As New SqlTransactionCommand(tran, _provider, QUERY_SELECT_FROM_ID)
        cmd.AddNamedParameter("id", locationID)

        ' An id matches at most one row, so the first item is returned; no match gives Nothing.
        Dim bos As Location.List = GetList(tran, cmd)
        If bos.Count = 0 Then
            Return Nothing
        Else
            Return bos.Item(0)
        End If
    End Function

    Public Function GetList(ByVal tran As Alnovik.BusinessServices.IServiceTransaction) As SolveZo.BusinessObjects.Location.List Implements SolveZo.BusinessServices.ILocationServices.GetList
        '-- Retrieve Location data
        Dim cmdLocation As New SqlTransactionCommand(tran, _provider, QUERY_SELECT_ALL)
        Return GetList(tran, cmdLocation)
    End Function
    Private Function GetList(ByVal tran As Alnovik.BusinessServices.IServiceTransaction, ByVal cmd As SqlTransactionCommand) As SolveZo.BusinessObjects.Location.List
        Dim LocationList As New Location.List
        ' The Using block disposes the reader even if a field read throws. Each row becomes a new
        ' Location.
        Dim dr As GenericSqlDataReader = cmd.ExecuteReader
        Dim Location As Location = Nothing
        Using dr
            While dr.Read
                Location = New Location
                Location.ID.Number = dr.GetInt64("id")
                Location.ID.UniqueGUID = dr.GetGuid("uniqueGUID")
                Location.LocationName = dr.GetString(FIELD_LOCATIONNAME)
                Location.SublocationName = dr.GetString(FIELD_SUBLOCATIONNAME)
                Location.IsDefault = dr.GetInt16Boolean(FIELD_ISDEFAULT)

                LocationList.Add(Location)
            End While
        End Using
        Return LocationList
    End Function

    Public Sub Save(ByVal tran As IServiceTransaction, ByVal location As Location) Implements ILocationServices.Save
        '-- Save Location data
        Dim cmd As New SqlSaveBOCommand(tran, _provider, location, TABLE_NAME)
        cmd.AddNamedParameter(FIELD_LOCATIONNAME, location.LocationName)
        cmd.AddNamedParameter(FIELD_ISDEFAULT, location.IsDefault)
        cmd.AddNamedParameter(FIELD_SUBLOCATIONNAME, location.SublocationName)
        cmd.AddNamedParameter("needtosync", 1, DbType.Int16)
        cmd.Execute()

    End Sub

    Public Function GetCount(ByVal tran As IServiceTransaction) As Integer Implements ILocationServices.GetCount
        Dim cmd As New SqlTransactionCommand(tran, _provider, QUERY_COUNT)
        ' COUNT(*) over non-deleted rows only, narrowed to Integer by CInt.
        Return CInt(cmd.ExecuteScalar)
    End Function

    Public Function GetDictionary(ByVal tran As Alnovik.BusinessServices.IServiceTransaction) As SolveZo.BusinessObjects.Location.Dictionary Implements SolveZo.BusinessServices.ILocationServices.GetDictionary
        Dim locationDictionary As New Location.Dictionary

        Dim cmdLocation As New SqlTransactionCommand(tran, _provider, QUERY_SELECT_ALL)
        Dim locationList As Location.List = GetList(tran, cmdLocation)
        For Each location As Location In locationList
            ' Keyed by ID.Number so locations can be looked up by database id. Each call issues a
            ' fresh select rather than reusing an earlier list.
            locationDictionary.Add(location.ID.Number, location)
        Next

        Return locationDictionary
    End Function
End Class
