' Builds and runs an UPDATE or INSERT for a business object from whatever named parameters the
' caller added. An object that already has an identity is updated by id. Otherwise it is inserted,
' and the new identity is written back into its ID.
Imports Alnovik.Provider.GenericSql
Imports Alnovik.BusinessServices
Imports SolveZo.BusinessObjects

Friend Class SqlSaveBOCommand
    Inherits SqlTransactionCommand

    Private _bo As BusinessObject
    Private _tableName As String
    Private _provider As IDBProvider

    Public Sub New(ByVal tran As IServiceTransaction, ByVal provider As IDBProvider, ByVal bo As BusinessObject, ByVal tableName As String)
        MyBase.New(tran, provider)
        _provider = provider
        _bo = bo
        _tableName = tableName
    End Sub

    ''' <summary>
    ''' Rows affected equal to 0, for example an UPDATE whose id no longer exists, raise
    ''' SqlNotAffectedException. After an insert the generated identity is read on the same
    ''' transaction and stored in the object, so a later save of the same object takes the UPDATE
    ''' branch.
    ''' </summary>
    Public Sub Execute()
        MyBase.QueryText = CreateQuery()
        If MyBase.ExecuteNonQuery() = 0 Then
            Throw New SqlNotAffectedException()
        End If
        If Not _bo.HasIdentity Then
            _bo.ID.Number = SqlUtils.GetIdentity(_tran, _provider)
        End If
    End Sub

    Private Function CreateQuery() As String
        Dim query As String = String.Empty
        ' With parameters questiontype and questionname this yields "UPDATE question SET
        ' questiontype=@questiontype, questionname=@questionname WHERE id=@id". The id parameter
        ' is added only after the loop, so it never appears in the SET list.
        If _bo.HasIdentity Then
            query = "UPDATE " & _tableName & " SET "
            Dim first As Boolean = True
            For Each param As IDataParameter In _cmd.Parameters
                If Not first Then
                    query &= ", "
                End If
                query = query & ParamName(param) & "=@" & ParamName(param)
                first = False
            Next
            query &= " WHERE id=@id"
            AddNamedParameter("id", _bo.ID.Number)
        Else
            ' The same two parameters give "INSERT INTO question (questiontype, questionname)
            ' VALUES (@questiontype, @questionname)". Columns and values come from the same
            ' parameter collection, so they stay in the same order.
            query = "INSERT INTO " & _tableName & " ("
            Dim first As Boolean = True
            For Each param As IDataParameter In _cmd.Parameters
                If Not first Then
                    query &= ", "
                End If
                query &= ParamName(param)
                first = False
            Next
            query &= ") VALUES ("
            first = True
            For Each param As IDataParameter In _cmd.Parameters
                If Not first Then
                    query &= ", "
                End If
                query = query & "@" & ParamName(param)
                first = False
            Next
            query &= ")"
        End If
        Return query
    End Function

    ''' <summary>
    ''' Strips one leading "@", so parameters stored with or without it produce the same column
    ''' name.
    ''' </summary>
    Private Function ParamName(ByVal param As IDataParameter) As String
        If param.ParameterName.StartsWith("@") Then
            Return param.ParameterName.Substring(1)
        Else
            Return param.ParameterName
        End If
    End Function

End Class
