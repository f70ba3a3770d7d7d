''' <summary>
''' Builds "SELECT [TOP n] fields FROM table WHERE (c1) AND (c2) ... ORDER BY expression". Each
''' where clause is put in brackets, so a clause with OR in it doesn't widen the others.
''' </summary>
Public Class SqlQuerySelectBuilder

    Private _tableName As String
    Private _topRecords As Integer
    Private _fields As New List(Of String)
    Private _whereClauses As New List(Of String)
    Private _orderBy As String = String.Empty
    Private _selectCount As Boolean

    ''' <summary>
    ''' topRecords 0 selects every row.
    ''' </summary>
    Public Sub New(ByVal tableName As String, ByVal topRecords As Integer)
        _tableName = tableName
        _topRecords = topRecords
    End Sub

    Public Sub AddSelectField(ByVal column As String)
        _fields.Add(column)
    End Sub

    Public Sub AddWhereClause(ByVal condition As String)
        _whereClauses.Add(condition)
    End Sub

    Public Sub SetOrderBy(ByVal expression As String, ByVal ascending As Boolean)
        _orderBy = expression & If(ascending, " ASC", " DESC")
    End Sub

    ''' <summary>
    ''' Selects COUNT(*) in place of the fields; the order is then left out.
    ''' </summary>
    Public Sub SetSelectCount()
        _selectCount = True
    End Sub

    Public Function BuildSelectQuery() As String
        Dim sb As New System.Text.StringBuilder("SELECT ")
        If _selectCount Then
            sb.Append("COUNT(*)")
        Else
            If _topRecords > 0 Then sb.Append("TOP " & _topRecords & " ")
            sb.Append(If(_fields.Count = 0, "*", String.Join(", ", _fields)))
        End If
        sb.Append(" FROM " & _tableName)
        If _whereClauses.Count > 0 Then
            sb.Append(" WHERE (" & String.Join(") AND (", _whereClauses) & ")")
        End If
        If Not _selectCount AndAlso _orderBy <> String.Empty Then
            sb.Append(" ORDER BY " & _orderBy)
        End If
        Return sb.ToString()
    End Function

End Class
