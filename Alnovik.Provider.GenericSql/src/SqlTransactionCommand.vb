Imports System.Data.Common
Imports Alnovik.BusinessServices

''' <summary>
''' One SQL statement (or batch, or stored procedure) run on the connection and transaction of a
''' service session. The text is sent as written; values go as named parameters, with or without
''' a leading "@" in the name.
''' </summary>
Public Class SqlTransactionCommand

    Protected _tran As IServiceTransaction
    Protected _cmd As DbCommand
    Private _dbProvider As IDBProvider
    Private _queryText As String = String.Empty
    Private _commandType As CommandType = CommandType.Text

    Public Sub New(ByVal tran As IServiceTransaction, ByVal provider As IDBProvider)
        _tran = tran
        _dbProvider = provider
        _cmd = DirectCast(tran, GenericSqlTransaction).Connection.CreateCommand()
    End Sub

    Public Sub New(ByVal tran As IServiceTransaction, ByVal provider As IDBProvider, ByVal queryText As String)
        Me.New(tran, provider)
        _queryText = queryText
    End Sub

    Public Property QueryText() As String
        Get
            Return _queryText
        End Get
        Set(ByVal value As String)
            _queryText = value
        End Set
    End Property

    Public Sub SetCommandType(ByVal type As CommandType)
        _commandType = type
    End Sub

    Public Sub AddNamedParameter(ByVal name As String, ByVal value As Object)
        AddParameter(name, value)
    End Sub

    Public Sub AddNamedParameter(ByVal name As String, ByVal value As Object, ByVal dbType As DbType)
        AddParameter(name, value).DbType = dbType
    End Sub

    Public Sub AddTableValueParameter(ByVal name As String, ByVal value As DataTable, ByVal typeName As String)
        _dbProvider.AddTableValueParameter(_cmd, ParameterName(name), value, typeName)
    End Sub

    Public Function ExecuteNonQuery() As Integer
        Return Prepare(CommandType.Text).ExecuteNonQuery()
    End Function

    ''' <summary>
    ''' Runs QueryText as the name of a stored procedure.
    ''' </summary>
    Public Sub ExecuteStoreProcedure()
        Prepare(CommandType.StoredProcedure).ExecuteNonQuery()
    End Sub

    Public Function ExecuteReader() As GenericSqlDataReader
        Return New GenericSqlDataReader(Prepare(CommandType.Text).ExecuteReader())
    End Function

    ''' <summary>
    ''' The first column of the first row; Nothing when there is no row, DBNull for NULL.
    ''' </summary>
    Public Function ExecuteScalar() As Object
        Return Prepare(CommandType.Text).ExecuteScalar()
    End Function

    Public Function ExecuteScalarInt32(ByVal defaultValue As Integer) As Integer
        Dim v = ExecuteScalar()
        If IsNull(v) Then Return defaultValue
        Return Convert.ToInt32(v)
    End Function

    Public Function ExecuteScalarInt64(ByVal defaultValue As Long) As Long
        Dim v = ExecuteScalar()
        If IsNull(v) Then Return defaultValue
        Return Convert.ToInt64(v)
    End Function

    Public Function ExecuteScalarString(ByVal defaultValue As String) As String
        Dim v = ExecuteScalar()
        If IsNull(v) Then Return defaultValue
        Return Convert.ToString(v)
    End Function

    Public Function ExecuteScalarGUID(ByVal defaultValue As Guid) As Guid
        Dim v = ExecuteScalar()
        If IsNull(v) Then Return defaultValue
        Return SqlUtils.ToGuid(v)
    End Function

    ''' <summary>
    ''' An empty date when there is no row or the value is NULL.
    ''' </summary>
    Public Function ExecuteScalarNullableDate() As NullableDate
        Dim v = ExecuteScalar()
        If IsNull(v) Then Return New NullableDate()
        Return New NullableDate(Convert.ToDateTime(v))
    End Function

    Private Shared Function IsNull(ByVal v As Object) As Boolean
        Return v Is Nothing OrElse TypeOf v Is DBNull
    End Function

    ''' <summary>
    ''' The command type set by SetCommandType wins over the one of the Execute method.
    ''' </summary>
    Private Function Prepare(ByVal type As CommandType) As DbCommand
        Dim tran = DirectCast(_tran, GenericSqlTransaction)
        _cmd.CommandText = _queryText
        _cmd.CommandType = If(_commandType = CommandType.Text, type, _commandType)
        _cmd.Connection = tran.Connection
        _cmd.Transaction = tran.Transaction
        _dbProvider.PrepareCommand(_cmd)
        Return _cmd
    End Function

    Private Function AddParameter(ByVal name As String, ByVal value As Object) As DbParameter
        Dim p As DbParameter = _cmd.CreateParameter()
        p.ParameterName = ParameterName(name)
        p.Value = ToDBValue(value)
        _cmd.Parameters.Add(p)
        Return p
    End Function

    Private Shared Function ParameterName(ByVal name As String) As String
        Return "@" & name.TrimStart("@"c)
    End Function

    ''' <summary>
    ''' Nothing and empty dates become NULL, flags 0/1, images their bytes.
    ''' </summary>
    Private Shared Function ToDBValue(ByVal value As Object) As Object
        If value Is Nothing Then Return DBNull.Value
        If TypeOf value Is NullableDate Then
            Dim d = DirectCast(value, NullableDate)
            If d.IsNull Then Return DBNull.Value
            Return d.Value
        End If
        If TypeOf value Is Boolean Then Return CShort(If(DirectCast(value, Boolean), 1, 0))
        If TypeOf value Is System.Drawing.Image Then Return SqlUtils.ImageToBytes(DirectCast(value, System.Drawing.Image))
        Return value
    End Function

End Class
