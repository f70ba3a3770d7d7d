Imports System.Data.Common

''' <summary>
''' The database behind the generic SQL code: it supplies the connections, and every command passes
''' through it before it runs, so a provider can adapt the text and parameters to its own server.
''' </summary>
Public Interface IDBProvider
    ''' <summary>
    ''' A new, closed connection on the provider's connection string.
    ''' </summary>
    Function CreateConnection() As DbConnection

    ''' <summary>
    ''' Called for every command right before it runs, with its text, command type, parameters,
    ''' connection and transaction set.
    ''' </summary>
    Sub PrepareCommand(ByVal cmd As DbCommand)

    ''' <summary>
    ''' Adds a table-valued parameter of the server type typeName to the command.
    ''' </summary>
    Sub AddTableValueParameter(ByVal cmd As DbCommand, ByVal name As String, ByVal value As DataTable, ByVal typeName As String)

    ''' <summary>
    ''' The query that returns the identity created by the last INSERT on the same connection.
    ''' </summary>
    ReadOnly Property IdentityQuery() As String
End Interface
