' Stand-in for Microsoft SQL Server, because SQL Server can't be had here: ADO.NET connection,
' command and transaction classes that keep the data in a SQLite file (Mono.Data.Sqlite) and
' carry out the T-SQL text and stored procedure calls of the project on it.

Imports System.Data.Common
Imports Mono.Data.Sqlite

''' <summary>
''' A connection to the SQLite file named by "Data Source=" in the connection string. The file
''' runs in WAL mode and transactions are deferred, so a second session may read while the first
''' one writes, as provider methods open one inside another.
''' </summary>
Public Class TSqlConnection
    Inherits DbConnection

    Private ReadOnly _inner As New SqliteConnection()
    Private _connectionString As String = String.Empty

    Public Sub New(connectionString As String)
        Me.ConnectionString = connectionString
    End Sub

    Public ReadOnly Property Inner As SqliteConnection
        Get
            Return _inner
        End Get
    End Property

    ''' <summary>Path of the database file.</summary>
    Public ReadOnly Property FileName As String
        Get
            Dim b As New DbConnectionStringBuilder()
            b.ConnectionString = _connectionString
            For Each key In {"Data Source", "DataSource", "Filename", "Uri"}
                If b.ContainsKey(key) Then Return CStr(b(key)).Replace("file://", "")
            Next
            Return String.Empty
        End Get
    End Property

    ''' <summary>Database the connection text names (Initial Catalog or Database); empty when it names none, which means the file itself.</summary>
    Public ReadOnly Property Catalog As String
        Get
            Dim b As New DbConnectionStringBuilder()
            b.ConnectionString = _connectionString
            For Each key In {"Initial Catalog", "Database"}
                If b.ContainsKey(key) Then Return CStr(b(key))
            Next
            Return String.Empty
        End Get
    End Property

    Public Overrides Property ConnectionString As String
        Get
            Return _connectionString
        End Get
        Set(value As String)
            _connectionString = If(value, String.Empty)
        End Set
    End Property

    Public Overrides ReadOnly Property Database As String
        Get
            Return IO.Path.GetFileNameWithoutExtension(FileName)
        End Get
    End Property

    Public Overrides ReadOnly Property DataSource As String
        Get
            Return FileName
        End Get
    End Property

    Public Overrides ReadOnly Property ServerVersion As String
        Get
            Return _inner.ServerVersion
        End Get
    End Property

    Public Overrides ReadOnly Property State As ConnectionState
        Get
            Return _inner.State
        End Get
    End Property

    Public Overrides Sub ChangeDatabase(databaseName As String)
        Throw New NotSupportedException()
    End Sub

    Public Overrides Sub Open()
        TSqlFunctions.Register()
        _inner.ConnectionString = "Data Source=" & FileName & ";Version=3;BinaryGUID=False;Journal Mode=WAL"
        ' In a Finally block, as a command's batch (TSqlCommand.Run): opening binds the T-SQL functions to SQLite.
        Try
        Finally
            _inner.Open()
            For Each pragma In {"PRAGMA busy_timeout=10000", TSqlBatchRunner.ObjectsTable}
                Using cmd = _inner.CreateCommand()
                    cmd.CommandText = pragma
                    cmd.ExecuteNonQuery()
                End Using
            Next
        End Try
    End Sub

    Public Overrides Sub Close()
        _inner.Close()
    End Sub

    Private Shared ReadOnly _fileLocks As New Dictionary(Of String, Object)

    ''' <summary>
    ''' One lock a file: a transaction of another thread waits for the open one to end, as SQL
    ''' Server's locks make it wait, instead of failing on SQLite's single writer.
    ''' </summary>
    Friend Function FileLock() As Object
        SyncLock _fileLocks
            If Not _fileLocks.ContainsKey(FileName) Then _fileLocks(FileName) = New Object()
            Return _fileLocks(FileName)
        End SyncLock
    End Function

    Protected Overrides Function BeginDbTransaction(isolationLevel As IsolationLevel) As DbTransaction
        Dim locked As Boolean = Threading.Monitor.TryEnter(FileLock(), 30000)
        Try
            Return New TSqlTransaction(Me, _inner.BeginTransaction(True), locked)
        Catch
            If locked Then Threading.Monitor.Exit(FileLock())
            Throw
        End Try
    End Function

    Protected Overrides Function CreateDbCommand() As DbCommand
        Return New TSqlCommand(Me)
    End Function

    Protected Overrides Sub Dispose(disposing As Boolean)
        If disposing Then _inner.Dispose()
        MyBase.Dispose(disposing)
    End Sub
End Class

Public Class TSqlTransaction
    Inherits DbTransaction

    Private ReadOnly _connection As TSqlConnection
    Public ReadOnly Inner As SqliteTransaction

    Private ReadOnly _locked As Boolean

    Public Sub New(connection As TSqlConnection, inner As SqliteTransaction, locked As Boolean)
        _connection = connection
        Me.Inner = inner
        _locked = locked
    End Sub

    Protected Overrides ReadOnly Property DbConnection As DbConnection
        Get
            Return _connection
        End Get
    End Property

    Public Overrides ReadOnly Property IsolationLevel As IsolationLevel
        Get
            Return IsolationLevel.ReadCommitted
        End Get
    End Property

    Public Overrides Sub Commit()
        Try
            Inner.Commit()
        Finally
            If _locked Then Threading.Monitor.Exit(_connection.FileLock())
        End Try
    End Sub

    Public Overrides Sub Rollback()
        Try
            Inner.Rollback()
        Finally
            If _locked Then Threading.Monitor.Exit(_connection.FileLock())
        End Try
    End Sub
End Class

''' <summary>
''' A command whose text is T-SQL (a batch, or the name of a stored procedure). A parameter whose
''' value is a DataTable is a table-valued parameter.
''' </summary>
Public Class TSqlCommand
    Inherits DbCommand

    Private _connection As TSqlConnection
    Private _transaction As TSqlTransaction
    Private ReadOnly _holder As New SqliteCommand()

    Public Sub New(connection As TSqlConnection)
        _connection = connection
    End Sub

    Public Overrides Property CommandText As String
    Public Overrides Property CommandTimeout As Integer = 30
    Public Overrides Property CommandType As CommandType = CommandType.Text
    Public Overrides Property DesignTimeVisible As Boolean
    Public Overrides Property UpdatedRowSource As UpdateRowSource

    Protected Overrides Property DbConnection As DbConnection
        Get
            Return _connection
        End Get
        Set(value As DbConnection)
            _connection = DirectCast(value, TSqlConnection)
        End Set
    End Property

    Protected Overrides ReadOnly Property DbParameterCollection As DbParameterCollection
        Get
            Return _holder.Parameters
        End Get
    End Property

    Protected Overrides Property DbTransaction As DbTransaction
        Get
            Return _transaction
        End Get
        Set(value As DbTransaction)
            _transaction = DirectCast(value, TSqlTransaction)
        End Set
    End Property

    Public Overrides Sub Cancel()
    End Sub

    Public Overrides Sub Prepare()
    End Sub

    Protected Overrides Function CreateDbParameter() As DbParameter
        Return New SqliteParameter()
    End Function

    Private Function Run() As TSqlBatchRunner
        Dim runner As New TSqlBatchRunner(_connection.Inner, If(_transaction Is Nothing, Nothing, _transaction.Inner))
        TSqlBatchRunner.CurrentFile = _connection.FileName
        TSqlBatchRunner.CurrentCatalog = _connection.Catalog
        Dim values = _holder.Parameters.Cast(Of DbParameter)().Select(Function(p) New KeyValuePair(Of String, Object)(p.ParameterName, p.Value)).ToList()
        ' SQLite calls back into the stand-in's T-SQL functions while a statement runs. A thread aborted in
        ' such a call (a program stopping its background service) leaves SQLite's memory and locks
        ' half changed, and the process fails later. The batch runs in a Finally block, which the
        ' runtime lets end before it aborts the thread.
        Try
        Finally
            If CommandType = CommandType.StoredProcedure Then
                runner.RunProcedure(CommandText, values)
            Else
                runner.RunBatch(CommandText, values)
            End If
        End Try
        Return runner
    End Function

    Public Overrides Function ExecuteNonQuery() As Integer
        Dim runner = Run()
        If runner.Result IsNot Nothing Then runner.Result.Dispose()
        Return runner.RowsAffected
    End Function

    Public Overrides Function ExecuteScalar() As Object
        Using r = ExecuteDbDataReader(CommandBehavior.Default)
            If r.FieldCount > 0 AndAlso r.Read() Then Return r.GetValue(0)
            Return Nothing
        End Using
    End Function

    Protected Overrides Function ExecuteDbDataReader(behavior As CommandBehavior) As DbDataReader
        Dim result = Run().Result
        If result Is Nothing Then Return New DataTable().CreateDataReader()
        Return DirectCast(result, DbDataReader)
    End Function
End Class
