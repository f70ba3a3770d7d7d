Imports System.Xml.Serialization
Imports Alnovik.BusinessServices
Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices

Public Class SyncOccasionTests

    ''' <summary>
    ''' The HR API stand-in serves two users with today's time rows; the run stores each user as a
    ''' host with the HR id and each row as the host's staff visit.
    ''' </summary>
    <Fact>
    Public Sub ImportsTwoUsersTimeRowsAsStaffVisits()
        Dim dir = Path.Combine(Path.GetTempPath(), "calteno" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        Dim conn = "Data Source=" & Path.Combine(dir, "solvezo.db")
        Dim provider As New SolveZo.Provider.Sqlite.SqliteSolveZoProvider()
        provider.Setup(conn)
        ' The settings file holds the connection text packed under the placeholder that the
        ' service unpacks with.
        Dim info As New ProviderInfo With {
            .ProviderAssembly = GetType(SolveZo.Provider.Sqlite.SqliteSolveZoProvider).Assembly.Location,
            .ProviderClass = "SqliteSolveZoProvider",
            .ProviderConnectionString = New Crpthlp().pack(conn, "CRYPTO_KEY_PLACEHOLDER")}
        Environment.CurrentDirectory = dir
        Using fs = File.Create(Path.Combine(dir, ProviderInfo.GetProviderSettingsFileName()))
            Call New XmlSerializer(GetType(ProviderInfo)).Serialize(fs, info)
        End Using

        Dim today = Date.Today.ToString("yyyy-MM-dd")
        Dim data = Path.Combine(dir, "hr.json")
        File.WriteAllText(data, "{ ""Authorization"": ""Bearer hr-stand-in"", ""Users"": [" &
            "{ ""Id"": ""1001"", ""CardBadgeId"": ""B1"", ""Employee"": { ""Name"": ""Anna Berg"", ""AddressRow2"": """", ""Phone1"": """", ""Phone2"": """", ""EmailWork"": ""anna@example.com"", ""PostalCode"": """" } }," &
            "{ ""Id"": ""1002"", ""CardBadgeId"": ""B2"", ""Employee"": { ""Name"": ""Erik Lund"", ""AddressRow2"": """", ""Phone1"": """", ""Phone2"": """", ""EmailWork"": ""erik@example.com"", ""PostalCode"": """" } } ]," &
            """TimeRows"": { ""1001"": [ { ""FromTime"": """ & today & "T08:00:00"", ""TomTime"": """ & today & "T12:00:00"" } ]," &
            """1002"": [ { ""FromTime"": """ & today & "T09:00:00"", ""TomTime"": """" } ] } }")
        Dim api As New HrApiStandIn.HrApi("http://127.0.0.1:8086/", data)
        api.Start()
        Try
            Call New Solvezo.caltenoAppService.BusinessLogic().SyncOccasion()
        Finally
            api.Stop()
        End Try

        Dim hosts As New BsHostGetList(New IHostServices.GetListOptions With {.HostStatus = String.Empty})
        hosts.Execute()
        Dim opts As New IVisitOccasionServices.GetListOptions With {.GetHost = True, .Scope = IVisitOccasionServices.GetListOptions.ScopeType.Logged}
        Dim visits As New BsOccasionGetList(New SolveZoGlobalSettings().UserDefinedFields, opts)
        visits.Execute()

        Assert.Equal({"Anna Berg", "Erik Lund"}, hosts.Result.Where(Function(h) h.ExternalID <> "").OrderBy(Function(h) h.ExternalID).Select(Function(h) h.FullName))
        Dim anna = visits.Result.Single(Function(v) v.Host.FullName = "Anna Berg")
        Dim erik = visits.Result.Single(Function(v) v.Host.FullName = "Erik Lund")
        Assert.Equal(Date.Today.AddHours(8), anna.LoginTime.Value)
        Assert.Equal(Date.Today.AddHours(9), erik.LoginTime.Value)
        Assert.False(erik.LogoutTime.HasValue)
    End Sub

End Class
