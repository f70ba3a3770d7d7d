Imports System.Data.Common
Imports System.Data.SqlClient
Imports SolveZo.Provider.GenericSql

''' <summary>
''' The SolveZo data provider for Microsoft SQL Server, on System.Data.SqlClient. The settings name
''' it as SolveZo.Provider.MsSqlServer.dll, class MsSqlServerSolveZoProvider.
''' </summary>
Public Class MsSqlServerSolveZoProvider
    Inherits GenericSqlSolveZoProvider

    Public Overrides Function CreateConnection() As DbConnection
        Return New SqlConnection(GetConnectionString())
    End Function

    Public Overrides Sub AddTableValueParameter(ByVal cmd As DbCommand, ByVal name As String, ByVal value As DataTable, ByVal typeName As String)
        Dim p As SqlParameter = DirectCast(cmd, SqlCommand).Parameters.AddWithValue(name, value)
        p.SqlDbType = SqlDbType.Structured
        p.TypeName = typeName
    End Sub

    ''' <summary>
    ''' Creates the catalog of the connection string on its server when it isn't there yet.
    ''' </summary>
    Protected Overrides Sub CreateDatabase()
        Dim builder As New SqlConnectionStringBuilder(GetConnectionString())
        Dim catalog As String = builder.InitialCatalog
        builder.InitialCatalog = "master"
        Using connection As New SqlConnection(builder.ConnectionString)
            connection.Open()
            Dim cmd As New SqlCommand("DECLARE @sql nvarchar(300) = N'CREATE DATABASE ' + QUOTENAME(@name); IF DB_ID(@name) IS NULL EXEC(@sql)", connection)
            cmd.Parameters.AddWithValue("@name", catalog)
            cmd.ExecuteNonQuery()
        End Using
    End Sub

End Class
