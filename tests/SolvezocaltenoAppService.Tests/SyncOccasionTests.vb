Imports System.Xml.Serialization
Imports Alnovik.BusinessServices
Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices

''' <summary>
''' The sync runs as the program runs it, on a new stand-in database, against the HR API stand-in
''' serving the active users and the asked day's time rows from a file: rows of times alone are
''' answered for every day.
''' </summary>
Public Class SyncOccasionTests

    Private ReadOnly _dir As String = Path.Combine(Path.GetTempPath(), "calteno" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        IO.Directory.CreateDirectory(_dir)
        Dim conn = "Data Source=" & Path.Combine(_dir, "solvezo.db")
        Call New SolveZo.Provider.Sqlite.SqliteSolveZoProvider().Setup(conn)
        ' The settings file holds the connection text packed under the placeholder that the
        ' service unpacks with.
        Dim info As New ProviderInfo With {
            .ProviderAssembly = GetType(SolveZo.Provider.Sqlite.SqliteSolveZoProvider).Assembly.Location,
            .ProviderClass = "SqliteSolveZoProvider",
            .ProviderConnectionString = New Crpthlp().pack(conn, "CRYPTO_KEY_PLACEHOLDER")}
        Environment.CurrentDirectory = _dir
        Using fs = File.Create(Path.Combine(_dir, ProviderInfo.GetProviderSettingsFileName()))
            Call New XmlSerializer(GetType(ProviderInfo)).Serialize(fs, info)
        End Using
    End Sub

    Private Function Row(ByVal fromTime As String, ByVal toTime As String) As String
        Return "[ { ""FromTime"": """ & fromTime & """, ""TomTime"": """ & toTime & """ } ]"
    End Function

    Private Sub Sync(ByVal annaRows As String, ByVal erikRows As String)
        Dim data = Path.Combine(_dir, "hr.json")
        File.WriteAllText(data, "{ ""Authorization"": ""Bearer hr-stand-in"", ""Users"": [" &
            "{ ""Id"": ""1001"", ""CardBadgeId"": ""B1"", ""Employee"": { ""Name"": ""Anna Berg"", ""AddressRow2"": """", ""Phone1"": """", ""Phone2"": """", ""EmailWork"": ""anna@example.com"", ""PostalCode"": """" } }," &
            "{ ""Id"": ""1002"", ""CardBadgeId"": ""B2"", ""Employee"": { ""Name"": ""Erik Lund"", ""AddressRow2"": """", ""Phone1"": """", ""Phone2"": """", ""EmailWork"": ""erik@example.com"", ""PostalCode"": """" } } ]," &
            """TimeRows"": { ""1001"": " & annaRows & ", ""1002"": " & erikRows & " } }")
        Dim api As New HrApiStandIn.HrApi("http://127.0.0.1:8086/", data)
        api.Start()
        Try
            Call New Solvezo.caltenoAppService.BusinessLogic().SyncOccasion()
        Finally
            api.Stop()
        End Try
    End Sub

    ''' <summary>The hosts that came from the HR system, by HR id.</summary>
    Private Shared Function Staff() As List(Of Host)
        Dim hosts As New BsHostGetList(New IHostServices.GetListOptions With {.HostStatus = String.Empty})
        hosts.Execute()
        Return hosts.Result.Where(Function(h) h.ExternalID <> "").OrderBy(Function(h) h.ExternalID).ToList()
    End Function

    Private Shared Function LastVisit(ByVal host As Host) As VisitOccasion
        Dim last As New BsOccasionGetLastByHostID(host.ID.Number, New SolveZoGlobalSettings().UserDefinedFields)
        last.Execute()
        Return last.Result
    End Function

    Private Function VisitCount() As Integer
        Return CInt(Scalar("SELECT count(*) FROM visitoccasion"))
    End Function

    Private Function Scalar(ByVal sql As String) As Object
        Using con As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & Path.Combine(_dir, "solvezo.db"))
            con.Open()
            Using cmd = con.CreateCommand()
                cmd.CommandText = sql
                Return cmd.ExecuteScalar()
            End Using
        End Using
    End Function

    <Fact>
    Public Sub ImportsTwoUsersTimeRowsAsStaffVisits()
        Sync(Row("08:00:00", "12:00:00"), Row("09:00:00", ""))

        Dim hosts = Staff()
        Assert.Equal({"Anna Berg", "Erik Lund"}, hosts.Select(Function(h) h.FullName))
        Dim anna = LastVisit(hosts(0))
        Dim erik = LastVisit(hosts(1))
        Assert.Equal(Date.Today.AddHours(8), anna.LoginTime.Value)
        Assert.Equal(Date.Today.AddHours(12), anna.LogoutTime.Value)
        Assert.Equal(Date.Today.AddHours(9), erik.LoginTime.Value)
        Assert.False(erik.LogoutTime.HasValue)
    End Sub

    ''' <summary>
    ''' A later run finds the stored hosts by HR id and the open visit by its login time: it
    ''' clocks that visit out and adds no host or visit.
    ''' </summary>
    <Fact>
    Public Sub LaterRunClocksOutTheOpenVisitWithoutDuplicates()
        Sync(Row("08:00:00", "12:00:00"), Row("09:00:00", ""))
        Sync(Row("08:00:00", "12:00:00"), Row("09:00:00", "17:00:00"))

        Dim hosts = Staff()
        Assert.Equal(2, hosts.Count)
        Assert.Equal(2, VisitCount())
        Assert.Equal(Date.Today.AddHours(17), LastVisit(hosts(1)).LogoutTime.Value)
    End Sub

    ''' <summary>
    ''' A host stored beforehand by name and e-mail, without an HR id, keeps the HR id that the
    ''' first run gives it, so the second run finds its visit and does not save it again; its
    ''' picture stays as it was, byte for byte.
    ''' </summary>
    <Fact>
    Public Sub HostFoundByNameAndEmailKeepsOneVisitOverTwoRuns()
        Dim provider As New SolveZo.Provider.Sqlite.SqliteSolveZoProvider()
        provider.SetConnectionString("Data Source=" & Path.Combine(_dir, "solvezo.db"))
        SolveZo.BusinessServices.ServiceManager.CurrentProvider = provider
        Call New BsHostSave(New Host With {.FullName = "Anna Berg", .Email = "anna@example.com", .HostImage = New Drawing.Bitmap(2, 2)}).Execute()
        Dim picture = Scalar("SELECT hostimage FROM host")
        Sync(Row("08:00:00", "12:00:00"), "[]")
        Sync(Row("08:00:00", "12:00:00"), "[]")

        Assert.Equal(1, VisitCount())
        Assert.Equal(picture, Scalar("SELECT hostimage FROM host"))
    End Sub

End Class
