Imports System.Xml.Serialization
Imports Alnovik.BusinessServices

''' <summary>
''' The provider step of Run, with the settings file in the current directory.
''' </summary>
Public Class RunTests

    Private Shared Sub InEmptyFolder(ByVal action As Action)
        Dim folder = Path.Combine(Path.GetTempPath(), "af" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Dim previous = Environment.CurrentDirectory
        Environment.CurrentDirectory = folder
        Try
            action()
        Finally
            Environment.CurrentDirectory = previous
        End Try
    End Sub

    <Fact>
    Public Sub Run_WithoutSettings_AsksTheWizard_AndStopsWhenItIsCancelled()
        InEmptyFolder(Sub()
                          Dim app As New TestApplication()
                          app.Run(New String() {})
                          Assert.True(app.WizardAsked)
                          Assert.False(app.LoginAsked)
                      End Sub)
    End Sub

    <Fact>
    Public Sub Run_WithSettingsFile_LoadsTheProviderItNames_ThenAsksForLogin()
        InEmptyFolder(Sub()
                          Dim info As New ProviderInfo With {
                              .ProviderAssembly = GetType(TestProvider).Assembly.Location,
                              .ProviderClass = "TestProvider",
                              .ProviderConnectionString = "Data Source=solvezo.db"}
                          Using fs As New FileStream(ProviderInfo.GetProviderSettingsFileName(), FileMode.Create)
                              Dim serializer As New XmlSerializer(GetType(ProviderInfo))
                              serializer.Serialize(fs, info)
                          End Using

                          Dim app As New TestApplication()
                          app.Run(New String() {})

                          Assert.False(app.WizardAsked)
                          Assert.True(app.LoginAsked)
                          Dim provider = Assert.IsType(Of TestProvider)(ServiceManager.Singleton.CurrentProvider)
                          Assert.Equal("Data Source=solvezo.db", provider.GetConnectionString())
                      End Sub)
    End Sub

End Class
