Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices
Imports SolveZo.Provider.Sqlite

''' <summary>
''' Prebook mail through Exchange with Modern Authentication, the token from the sign-in stand-in.
''' </summary>
Public Class ExchangeMailTests

    <Fact>
    Public Sub PrebookConfirmationThroughExchange_LandsInThePickupFolder()
        Dim provider As New SqliteSolveZoProvider()
        ServiceManager.CurrentProvider = provider
        provider.Setup("Data Source=" & Path.Combine(Path.GetTempPath(), "solvezo_" & Guid.NewGuid().ToString("N") & ".db"))
        Dim pickup As String = IO.Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "pickup_" & Guid.NewGuid().ToString("N"))).FullName
        Environment.SetEnvironmentVariable("ExchangeStandIn_PickupFolder", pickup)
        Environment.SetEnvironmentVariable("SolveZo_SignInAddress", "http://127.0.0.1:19210/")
        Dim signIn As New TokenStandIn.TokenService("http://127.0.0.1:19210/")
        signIn.Start()
        Try
            Dim gs As New BsGlobalSettingsGet, ls As New BsLocalSettingsGet, gdpr As New BsGDPRSettingsGet()
            gs.Execute() : ls.Execute() : gdpr.Execute()
            gs.Result.VisitorMessagingSettings.Add(New MessagingSetting With {.MailSettings = New MailSettings With {
                .ActivateConfirmVisitorMail = True, .From = "reception@example.com", .MessageSubject = "Welcome",
                .MailBodyConfirmMailToVisitor = "See you", .ModernAuthentication = True, .Tenantid = "tenant",
                .Clientid = "client", .ClientSecret = "secret", .Scope = "https://outlook.office365.com/.default"}})
            Dim booking As New BsApplicationCheckin(New BsApplicationCheckin.CheckinRequest With {
                .GlobalSettings = gs.Result, .LocalSettings = ls.Result, .GDPRSettings = gdpr.Result, .IsOnHoldRequest = True,
                .NewVisitorName = "Bea Booked", .NewVisitorEmail = "bea@example.com", .NewHostName = "Hugo Host"})
            booking.Request.PrebookedTime.Value = Date.Now.AddDays(1)
            booking.Execute()

            Assert.Single(IO.Directory.GetFiles(pickup, "*.eml"))
        Finally
            signIn.Stop()
        End Try
    End Sub

End Class
