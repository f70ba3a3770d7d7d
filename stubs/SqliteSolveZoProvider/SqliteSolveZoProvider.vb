' Stand-in for Microsoft SQL Server, because SQL Server can't be had here: the SolveZo provider on
' the project's own generic SQL code, with the data in a SQLite file. The provider settings file
' names it (ProviderAssembly SolveZo.Provider.Sqlite.dll, ProviderClass SqliteSolveZoProvider,
' connection text "Data Source=<file>").

Imports System.Data.Common
Imports Mono.Data.Sqlite
Imports SolveZo.Provider.GenericSql

''' <summary>
''' Hands out connections whose commands carry out the project's T-SQL on the SQLite file.
''' </summary>
Public Class SqliteSolveZoProvider
    Inherits GenericSqlSolveZoProvider

    Public Sub New()
        MyBase.New()
    End Sub

    Public Overrides Function CreateConnection() As DbConnection
        Return New TSqlConnection(GetConnectionString())
    End Function

    ''' <summary>The DataTable goes as the parameter's value; the procedure's header names its table type.</summary>
    Public Overrides Sub AddTableValueParameter(cmd As DbCommand, name As String, value As DataTable, typeName As String)
        Dim p As New SqliteParameter(name, DbType.Object)
        p.Value = value
        cmd.Parameters.Add(p)
    End Sub

End Class
