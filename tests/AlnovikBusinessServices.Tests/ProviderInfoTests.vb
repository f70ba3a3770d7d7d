Imports Alnovik.BusinessServices

Public Class ProviderInfoTests

    Private Shared Function SaveAndLoad(ByVal connection As String, ByRef saved As ProviderInfo) As ProviderInfo
        Dim folder = Path.Combine(Path.GetTempPath(), "pi" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Dim previous = Environment.CurrentDirectory
        Environment.CurrentDirectory = folder
        Try
            saved = New ProviderInfo With {.ProviderAssembly = "Provider.dll", .ProviderClass = "ProviderClass", .ProviderConnectionString = connection}
            saved.Save("SolveZoTests", True)
            Return ProviderInfo.Load("SolveZoTests")
        Finally
            Environment.CurrentDirectory = previous
        End Try
    End Function

    <Fact>
    Public Sub SaveThenLoad_KeepsPlainConnectionTextWithoutCatalog()
        Dim saved As ProviderInfo = Nothing
        Dim loaded = SaveAndLoad("Data Source=/tmp/solvezo.db", saved)

        Assert.Equal("Provider.dll", loaded.ProviderAssembly)
        Assert.Equal("ProviderClass", loaded.ProviderClass)
        Assert.Equal("Data Source=/tmp/solvezo.db", loaded.ProviderConnectionString)
    End Sub

    <Fact>
    Public Sub SaveThenLoad_PacksConnectionTextWithCatalog_AndUnpackGivesItBack()
        Dim plain = "Data Source=host; Initial Catalog=SolveZo; User ID=u; Password=p"
        Dim saved As ProviderInfo = Nothing
        Dim loaded = SaveAndLoad(plain, saved)

        Assert.NotEqual(plain, loaded.ProviderConnectionString)
        Assert.Equal(saved.ProviderConnectionString, loaded.ProviderConnectionString)
        Assert.Equal(plain, New Crpthlp().unpack(loaded.ProviderConnectionString, "<ENCRYPTION_KEY>"))
    End Sub

End Class
