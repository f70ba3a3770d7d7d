Imports SolveZo.BusinessServices
Imports SolveZo.Provider.Sqlite

''' <summary>
''' The background services that the programs start, on a new database of the SQLite stand-in.
''' </summary>
Public Class BackgroundServiceTests

    <Fact>
    Public Sub VirtualCardCleanup_WithoutPassageIntegration_WaitsBetweenPasses()
        Dim provider As New SqliteSolveZoProvider()
        ServiceManager.CurrentProvider = provider
        provider.Setup("Data Source=" & Path.Combine(Path.GetTempPath(), "solvezo_" & Guid.NewGuid().ToString("N") & ".db"))
        Dim gs As New BsGlobalSettingsGet, ls As New BsLocalSettingsGet
        gs.Execute() : ls.Execute()
        Assert.False(gs.Result.PassageSystemSetting.IsPassageSystemIntegrationOn)
        Dim passes As Integer = 0
        Dim counter As Alnovik.BusinessServices.ServiceManager.ServiceExecutedEventHandler =
            Sub(bs, session)
                If TypeOf bs Is BsGlobalSettingsCheckIfUpdated Then Threading.Interlocked.Increment(passes)
            End Sub
        AddHandler Alnovik.BusinessServices.ServiceManager.Singleton.ServiceExecuted, counter
        Dim service As New DeleteVirtualCardRemoveAccessGroupRightFromPhysicalCard()
        Try
            service.StartMe(gs.Result, ls.Result)
            Dim until As Date = Date.Now.AddSeconds(10)
            While passes = 0 AndAlso Date.Now < until
                Threading.Thread.Sleep(50)
            End While
            Threading.Thread.Sleep(2000)
        Finally
            service.StopMe()
            RemoveHandler Alnovik.BusinessServices.ServiceManager.Singleton.ServiceExecuted, counter
        End Try

        ' Each pass reloads the settings; with nothing to clean up, the next pass comes after the wait.
        Assert.Equal(1, passes)
    End Sub

End Class
