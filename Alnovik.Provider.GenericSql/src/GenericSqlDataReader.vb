Imports System.Data.Common
Imports Alnovik.BusinessServices

''' <summary>
''' Reads the rows of a command by column name (case-insensitive). A NULL gives the getter's
''' empty value instead of an error.
''' </summary>
Public Class GenericSqlDataReader
    Implements IDisposable

    Private _reader As DbDataReader

    Public Sub New(ByVal reader As DbDataReader)
        _reader = reader
    End Sub

    Public Function Read() As Boolean
        Return _reader.Read()
    End Function

    ''' <summary>
    ''' The reader itself, e.g. for DataTable.Load.
    ''' </summary>
    Public Function GetIDataReader() As IDataReader
        Return _reader
    End Function

    ''' <summary>
    ''' The value of the column, or Nothing for NULL.
    ''' </summary>
    Private Function Value(ByVal column As String) As Object
        Return Value(_reader.GetOrdinal(column))
    End Function

    Private Function Value(ByVal ordinal As Integer) As Object
        Dim v = _reader.GetValue(ordinal)
        If TypeOf v Is DBNull Then Return Nothing
        Return v
    End Function

    Public Function GetString(ByVal column As String) As String
        Return ToText(Value(column))
    End Function

    Public Function GetString(ByVal ordinal As Integer) As String
        Return ToText(Value(ordinal))
    End Function

    Private Shared Function ToText(ByVal v As Object) As String
        If v Is Nothing Then Return String.Empty
        Return Convert.ToString(v)
    End Function

    Public Function GetInt16(ByVal column As String) As Short
        Dim v = Value(column)
        If v Is Nothing Then Return 0
        Return Convert.ToInt16(v)
    End Function

    ''' <summary>
    ''' A smallint flag: True for any value but 0; NULL is False.
    ''' </summary>
    Public Function GetInt16Boolean(ByVal column As String) As Boolean
        Dim v = Value(column)
        If v Is Nothing Then Return False
        Return Convert.ToInt64(v) <> 0
    End Function

    Public Function GetInt32(ByVal column As String) As Integer
        Dim v = Value(column)
        If v Is Nothing Then Return 0
        Return Convert.ToInt32(v)
    End Function

    Public Function GetInt64(ByVal column As String) As Long
        Dim v = Value(column)
        If v Is Nothing Then Return 0
        Return Convert.ToInt64(v)
    End Function

    Public Function GetInt64Null(ByVal column As String) As Long?
        Dim v = Value(column)
        If v Is Nothing Then Return Nothing
        Return Convert.ToInt64(v)
    End Function

    Public Function GetDateTime(ByVal column As String, ByVal defaultValue As Date) As Date
        Dim v = Value(column)
        If v Is Nothing Then Return defaultValue
        Return Convert.ToDateTime(v)
    End Function

    Public Function GetNullableDateTime(ByVal column As String) As NullableDate
        Dim v = Value(column)
        If v Is Nothing Then Return New NullableDate()
        Return New NullableDate(Convert.ToDateTime(v))
    End Function

    Public Function GetGuid(ByVal column As String) As Guid
        Dim v = Value(column)
        If v Is Nothing Then Return Guid.Empty
        Return SqlUtils.ToGuid(v)
    End Function

    Public Function GetAllBytes(ByVal column As String) As Byte()
        Return TryCast(Value(column), Byte())
    End Function

    Public Function GetAllBytes(ByVal ordinal As Integer) As Byte()
        Return TryCast(Value(ordinal), Byte())
    End Function

    ''' <summary>
    ''' The image stored as bytes in the column; Nothing for NULL.
    ''' </summary>
    Public Function GetImage(ByVal column As String) As System.Drawing.Image
        Return SqlUtils.BytesToImage(GetAllBytes(column))
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        _reader.Dispose()
    End Sub

End Class
