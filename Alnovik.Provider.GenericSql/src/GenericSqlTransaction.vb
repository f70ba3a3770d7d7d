Imports System.Data.Common
Imports Alnovik.BusinessServices

''' <summary>
''' The connection of one service session, with its database transaction when the session has one.
''' Commit, Rollback and Finish end the transaction and close the connection.
''' </summary>
Public Class GenericSqlTransaction
    Implements IServiceTransaction

    Private _connection As DbConnection
    Private _transaction As DbTransaction

    ''' <summary>
    ''' Opens the connection, and begins a transaction on it when useTransaction is set.
    ''' </summary>
    Public Sub New(ByVal connection As DbConnection, ByVal useTransaction As Boolean)
        _connection = connection
        _connection.Open()
        If useTransaction Then
            _transaction = _connection.BeginTransaction()
        End If
    End Sub

    Public ReadOnly Property Connection() As DbConnection
        Get
            Return _connection
        End Get
    End Property

    ''' <summary>
    ''' Nothing for a session without a transaction.
    ''' </summary>
    Public ReadOnly Property Transaction() As DbTransaction
        Get
            Return _transaction
        End Get
    End Property

    Public Sub Commit() Implements IServiceTransaction.Commit
        Try
            If _transaction IsNot Nothing Then _transaction.Commit()
        Finally
            _connection.Close()
        End Try
    End Sub

    Public Sub Rollback() Implements IServiceTransaction.Rollback
        Try
            If _transaction IsNot Nothing Then _transaction.Rollback()
        Finally
            _connection.Close()
        End Try
    End Sub

    Public Sub Finish() Implements IServiceTransaction.Finish
        _connection.Close()
    End Sub

End Class
