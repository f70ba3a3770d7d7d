Imports SolveZo.BusinessServices
Imports SolveZo.Provider.Sqlite

''' <summary>
''' The sign-in service on a new database of the SQLite stand-in.
''' </summary>
Public Class CheckinTests

    <Fact>
    Public Sub PinSignInOfABookedVisit_KeepsItsVisitorAndHost()
        Dim provider As New SqliteSolveZoProvider()
        ServiceManager.CurrentProvider = provider
        provider.Setup("Data Source=" & Path.Combine(Path.GetTempPath(), "solvezo_" & Guid.NewGuid().ToString("N") & ".db"))
        ' The programs hand in the settings they loaded at start.
        Dim gs As New BsGlobalSettingsGet, ls As New BsLocalSettingsGet, gdpr As New BsGDPRSettingsGet()
        gs.Execute() : ls.Execute() : gdpr.Execute()
        Dim booking As New BsApplicationCheckin(New BsApplicationCheckin.CheckinRequest With {
            .GlobalSettings = gs.Result, .LocalSettings = ls.Result, .GDPRSettings = gdpr.Result,
            .NewVisitorName = "Bea Booked", .NewVisitorCompany = "ACME", .NewHostName = "Hugo Host", .IsPreRegisterRequest = True})
        booking.Execute()

        ' The kiosk's PIN sign-in names only the booked visit.
        Dim pin As New BsApplicationCheckin(New BsApplicationCheckin.CheckinRequest With {
            .GlobalSettings = gs.Result, .LocalSettings = ls.Result, .GDPRSettings = gdpr.Result,
            .IsPrebooked = True, .VisitorOcassionId = booking.SavedOccasion.ID.Number})
        pin.Execute()

        Assert.Equal(booking.SavedOccasion.ID.Number, pin.SavedOccasion.ID.Number)
        Assert.Equal(booking.SavedOccasion.Visitor.ID.Number, pin.SavedOccasion.Visitor.ID.Number)
        Assert.Equal("Bea Booked", pin.SavedOccasion.Visitor.FullName)
        Assert.Equal("Hugo Host", pin.SavedOccasion.Host.FullName)
        Assert.True(pin.SavedOccasion.LoginTime.HasValue)
    End Sub

End Class
