Imports System.Text
Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices

Public Class ImportHostListTests

    Private Shared Function ReadFile(ByVal text As String, ByVal encoding As Encoding) As Host.List
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), "hosts" & Guid.NewGuid().ToString("N") & ".txt")
        File.WriteAllText(path, text, encoding)
        Dim setting As New ImportTextFileSetting With {
            .FileLocation = path, .DataDelimiterMethodType = DataDelimiterType.Semicolon,
            .ExternalIdColumnNo = 1, .FullNameColumnNo = 2, .FullNameExColumnNo = 3, .EmailColumnNo = 4}
        Try
            Return ImportHostListManager.ReadExternalHostList(setting)
        Finally
            File.Delete(path)
        End Try
    End Function

    <Fact>
    Public Sub ReadExternalHostList_MapsColumns_JoinsNameParts_AndDropsLinesWithoutName()
        Dim hosts = ReadFile("17;Ada;Lind;ada@example.org" & vbCrLf & vbCrLf & "18;Bo" & vbCrLf & "19", New UTF8Encoding(False))

        Assert.Equal(2, hosts.Count)
        Assert.Equal("Ada Lind", hosts(0).FullName)
        Assert.Equal("17", hosts(0).ExternalID)
        Assert.Equal("ada@example.org", hosts(0).Email)
        ' A line too short for the second name column keeps the first part; a missing e-mail
        ' column gives an empty e-mail.
        Assert.Equal("Bo", hosts(1).FullName)
        Assert.Equal("", hosts(1).Email)
    End Sub

    <Fact>
    Public Sub ReadExternalHostList_ReadsUtf8AndLatin1Files()
        Assert.Equal("Örjan Åberg", ReadFile("1;Örjan;Åberg", New UTF8Encoding(False))(0).FullName)
        Assert.Equal("Örjan Åberg", ReadFile("1;Örjan;Åberg", New UTF8Encoding(True))(0).FullName)
        Assert.Equal("Örjan Åberg", ReadFile("1;Örjan;Åberg", Encoding.GetEncoding("ISO-8859-1"))(0).FullName)
    End Sub

    Private Shared Function NewHost(ByVal name As String, ByVal department As String, ByVal company As String) As Host
        Return New Host With {.FullName = name, .Department = department, .Company = company}
    End Function

    <Fact>
    Public Sub GetFilterList_AppliesConditionsWithAndOr()
        Dim hosts As New Host.List From {NewHost("Ada", "Sales", "North"), NewHost("Bo", "Support", "O'Neil Corp"), NewHost("Cy", "Support", "South")}
        Dim filters As New List(Of FilterCondition) From {
            New FilterCondition With {.OperandType = OperandType.And, .FieldType = FieldType.Department, .ConditionType = ConditionType.StartsWith, .Value = "Sal"},
            New FilterCondition With {.OperandType = OperandType.OR, .FieldType = FieldType.Company, .ConditionType = ConditionType.EndsWith, .Value = "O'Neil Corp"}}

        Dim names = ImportHostListManager.GetFilterList(filters, hosts).Select(Function(h) h.FullName).ToList()

        Assert.Equal(New List(Of String) From {"Ada", "Bo"}, names)
        Assert.Equal(3, ImportHostListManager.GetFilterList(New List(Of FilterCondition), hosts).Count)
    End Sub

    <Fact>
    Public Sub MergeHostListId_ReturnsOnlyChangedAndNewHosts()
        Dim same = New Host With {.FullName = "Ada", .ExternalID = "1", .Email = "ada@example.org"}
        Dim changed = New Host With {.FullName = "Bo", .ExternalID = "2", .Email = "old@example.org"}
        Dim byName = New Host With {.FullName = "Cy"}
        Dim current As New Host.List From {same, changed, byName}
        Dim fromFile As New Host.List From {
            New Host With {.FullName = "Ada", .ExternalID = "1", .Email = "ada@example.org"},
            New Host With {.FullName = "Bo", .ExternalID = "2", .Email = "bo@example.org"},
            New Host With {.FullName = "cy ", .ExternalID = "3"},
            New Host With {.FullName = "Dan", .ExternalID = "4"}}

        Dim result = ImportHostListManager.MergeHostListId(fromFile, current)

        Assert.Equal(New List(Of String) From {"Bo", "cy", "Dan"}, result.Select(Function(h) h.FullName).ToList())
        Assert.Equal("bo@example.org", changed.Email)
        ' A host matched by name takes the file's external ID, so later imports match it by ID.
        Assert.Equal("3", byName.ExternalID)
    End Sub

    <Fact>
    Public Sub MergeHostListName_LeavesUnchangedHostAlone_WhenAnotherEntryHasTheSameName()
        Dim current = New Host With {.FullName = "Ada", .Department = "Sales"}
        Dim fromFile As New Host.List From {
            New Host With {.FullName = "Ada", .Department = "Sales"},
            New Host With {.FullName = "Ada", .Department = "Support"}}

        Dim result = ImportHostListManager.MergeHostListName(fromFile, New Host.List From {current})

        Assert.Empty(result)
        Assert.Equal("Sales", current.Department)
    End Sub

    <Fact>
    Public Sub eDirectoryGetHost_ConnectsWithSsl_WhenTheSettingAsksForIt()
        Dim listener As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        listener.Start()
        Dim firstByte = Task.Run(Function()
                                     Using client = listener.AcceptTcpClient()
                                         client.ReceiveTimeout = 10000
                                         Return client.GetStream().ReadByte()
                                     End Using
                                 End Function)
        Dim ads As New ADSetting With {.DirectoryType = DirectoryTypes.eDirectory, .DomainName = "127.0.0.1",
            .DomainPort = CType(listener.LocalEndpoint, Net.IPEndPoint).Port, .UseSSLConnect = True, .UserName = "cn=reader", .Password = "secret"}
        Try
            eDirectoryListManager.GetHost(ads, False)
            ' A TLS handshake record (22) comes first, not an LDAP bind message (48) in plain text.
            Assert.Equal(22, firstByte.Result)
        Finally
            listener.Stop()
        End Try
    End Sub

    <Fact>
    Public Sub SqlGetHostList_ReportsAServerThatCannotBeRead()
        ' A server on this machine that closes every connection at once.
        Dim listener As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        listener.Start()
        Dim server = Task.Run(Sub()
                                  Try
                                      Do
                                          listener.AcceptTcpClient().Close()
                                      Loop
                                  Catch ex As Exception
                                  End Try
                              End Sub)
        Dim setting As New ImportHostSqlSetting With {
            .ServerName = "127.0.0.1," & CType(listener.LocalEndpoint, Net.IPEndPoint).Port, .UserID = "reader", .Password = "secret",
            .DatabaseName = "Staff", .TableName = "Hosts", .FullNameColumnNo = 1}
        Try
            Assert.Null(ImportSqlManager.GetHostList(setting))
        Finally
            listener.Stop()
        End Try
    End Sub

End Class
