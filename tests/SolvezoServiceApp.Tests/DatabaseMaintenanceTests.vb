Imports System.Reflection
Imports System.Xml.Serialization
Imports Alnovik.BusinessServices

Public Class DatabaseMaintenanceTests

    ''' <summary>
    ''' The settings file holds the stand-in's connection text packed under the placeholder that
    ''' DatabaseMaintenance unpacks with.
    ''' </summary>
    <Fact>
    Public Sub CreateDatabaseThenPingOnNewStandInDatabase()
        Dim dir = Path.Combine(Path.GetTempPath(), "svcapp" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        Dim dbFile = Path.Combine(dir, "solvezo.db")
        Dim info As New ProviderInfo With {
            .ProviderAssembly = GetType(SolveZo.Provider.Sqlite.SqliteSolveZoProvider).Assembly.Location,
            .ProviderClass = "SqliteSolveZoProvider",
            .ProviderConnectionString = New Crpthlp().pack("Data Source=" & dbFile, "YOUR_CONNECTION_KEY")}
        Environment.CurrentDirectory = dir
        Using fs = File.Create(Path.Combine(dir, ProviderInfo.GetProviderSettingsFileName()))
            Call New XmlSerializer(GetType(ProviderInfo)).Serialize(fs, info)
        End Using

        Using form As New DatabaseMaintenance
            CallPrivate(form, "CreateDatabase")
            CallPrivate(form, "PingDatabase")
        End Using

        Using con As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & dbFile)
            con.Open()
            Using cmd = con.CreateCommand()
                cmd.CommandText = "SELECT count(*) FROM sqlite_master WHERE type='table'"
                Assert.True(CInt(cmd.ExecuteScalar()) > 0)
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' With settings for SQL Server (as CreateLocalProvider writes them) the provider is found
    ''' beside the program; only the connection fails, as no server listens here.
    ''' </summary>
    <Fact>
    Public Sub PingWithSqlServerSettings_LoadsTheSqlServerProvider()
        Dim dir = Path.Combine(Path.GetTempPath(), "svcapp" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        Dim info As New ProviderInfo With {.ProviderAssembly = "SolveZo.Provider.MsSqlServer.dll", .ProviderClass = "MsSqlServerSolveZoProvider",
            .ProviderConnectionString = New Crpthlp().pack("Data Source=127.0.0.1,1; Initial Catalog=solvezo; Integrated Security=False; User ID=sa; Password=x; Connect Timeout=2", "YOUR_CONNECTION_KEY")}
        Environment.CurrentDirectory = dir
        Using fs = File.Create(Path.Combine(dir, ProviderInfo.GetProviderSettingsFileName()))
            Call New XmlSerializer(GetType(ProviderInfo)).Serialize(fs, info)
        End Using
        Using form As New DatabaseMaintenance
            Assert.IsAssignableFrom(Of Data.Common.DbException)(Record.Exception(Sub() CallPrivate(form, "PingDatabase")))
        End Using
    End Sub

    Private Shared Sub CallPrivate(ByVal form As Object, ByVal name As String)
        Try
            form.GetType().GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(form, Nothing)
        Catch ex As TargetInvocationException
            Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(ex.InnerException).Throw()
        End Try
    End Sub

End Class
