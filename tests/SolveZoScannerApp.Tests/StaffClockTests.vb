Imports System.Threading
Imports Alnovik.BusinessServices
Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices

''' <summary>
''' The Scanner runs as the program does, on a new stand-in database, with the staff RFID reader
''' on COM5 given by the serial port stand-in as a file of read lines.
''' </summary>
Public Class StaffClockTests

    <Fact>
    Public Sub StaffRfidReadsClockInOutAndChangeLocationAndAnEnrolRequestGetsTheNextCard()
        Dim dir = Path.Combine(Path.GetTempPath(), "scanner" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(dir)
        Environment.CurrentDirectory = dir
        Dim provider As New SolveZo.Provider.Sqlite.SqliteSolveZoProvider()
        provider.Setup("Data Source=" & Path.Combine(dir, "solvezo.db"))
        Alnovik.BusinessServices.ServiceManager.Singleton.CurrentProvider = provider
        Dim info As New ProviderInfo With {
            .ProviderAssembly = GetType(SolveZo.Provider.Sqlite.SqliteSolveZoProvider).Assembly.Location,
            .ProviderClass = "SqliteSolveZoProvider",
            .ProviderConnectionString = provider.GetConnectionString()}
        info.Save("SolveZo", True)

        Dim host As New Host With {.FullName = "Staff One", .RFIDCode = "RF1001"}
        Call New BsHostSave(host).Execute()
        Call New BsLocalSettingsSave(New SolveZoLocalSettings With {.ActivateStaffModule = True, .StaffRFIDCOMPort = 5}).Execute()
        Dim reads = Path.Combine(dir, "rfid.txt")
        File.WriteAllText(reads, "")
        Environment.SetEnvironmentVariable("SerialPortStandIn_COM5", reads)

        Dim program As New Thread(Sub() SolveZo.Scanner.App.ScannerController.main(New String() {}))
        program.SetApartmentState(ApartmentState.STA)
        program.Start()
        Try
            Assert.True(WaitFor(Function() SolveZo.Scanner.App.ScannerController.Singleton?.MainUI?.IsHandleCreated))
            Thread.Sleep(1000)

            File.AppendAllText(reads, "RF1001" & vbCrLf)
            Assert.True(WaitFor(Function() LastVisit(host) IsNot Nothing AndAlso Not LastVisit(host).LogoutTime.HasValue))
            Assert.Equal(VisitOccasion.SourceType.Scanner.ToString().ToLower(), LastVisit(host).CheckInSource.SourceID)

            ' An unknown card is named in the notice.
            File.AppendAllText(reads, "RF9999" & vbCrLf)
            Assert.True(WaitFor(Function() Application.OpenForms.OfType(Of SolveZo.Scanner.App.NotifyDialog)().Any(Function(n) FormText(n).Contains("RF9999"))))

            File.AppendAllText(reads, "RF1001" & vbCrLf)
            Assert.True(WaitFor(Function() LastVisit(host) Is Nothing OrElse LastVisit(host).LogoutTime.HasValue))
            Assert.Equal(1, Visits(host))

            ' With location change on, a read of a clocked-in host moves the visit to the location
            ' the local settings name.
            File.AppendAllText(reads, "RF1001" & vbCrLf)
            Assert.True(WaitFor(Function() LastVisit(host) IsNot Nothing AndAlso Not LastVisit(host).LogoutTime.HasValue))
            Dim floor As New Location With {.LocationName = "Floor 2"}
            Call New BsLocationSave(floor).Execute()
            Dim changed As New SolveZoLocalSettings With {.ActivateStaffModule = True, .StaffRFIDCOMPort = 5, .ActivateChangeLocationAtKiosk = True}
            changed.ChangeLocationAtKioskSetting.LocationId = floor.ID.Number
            Call New BsLocalSettingsSave(changed).Execute()
            File.AppendAllText(reads, "RF1001" & vbCrLf)
            Assert.True(WaitFor(Function() LastVisit(host).Location.ID.Number = floor.ID.Number))
            Assert.False(LastVisit(host).LogoutTime.HasValue)
            Assert.Equal(2, Visits(host))

            ' Enrolling: the Manager names its reply pipe and a host; the next read, confirmed in
            ' the dialog, is sent back to it instead of clocking.
            Dim replies As New Concurrent.ConcurrentBag(Of String)
            Dim manager As New SolveZo.Common.NamedPipeManager()
            AddHandler manager.PipeMessage, Sub(data) replies.Add(data)
            manager.StartListen("SolveZo_Pipe_Test_Manager")
            Call New SolveZo.Common.NamedPipeManager().Send("server:SolveZo_Pipe_Test_Manager,hostid:" & host.ID.Number, "SolveZo_Pipe_Tray_Server", 1000)
            Thread.Sleep(500)
            File.AppendAllText(reads, "RF2002" & vbCrLf)
            Dim dialog As Form = Nothing
            Assert.True(WaitFor(Function()
                                    dialog = Application.OpenForms.OfType(Of SolveZo.Scanner.App.EditHostRFIDCodeDialog)().FirstOrDefault()
                                    Return dialog IsNot Nothing
                                End Function))
            Assert.Contains("Staff One", FormText(dialog))
            dialog.Invoke(Sub() CType(dialog.Controls.Find("btnYes", True)(0), Button).PerformClick())
            Assert.True(WaitFor(Function() replies.Contains("rfid:RF2002")))
            Assert.Equal(2, Visits(host))
        Finally
            Dim ui = SolveZo.Scanner.App.ScannerController.Singleton?.MainUI
            If ui IsNot Nothing AndAlso ui.IsHandleCreated Then ui.Invoke(Sub() Application.Exit())
            program.Join(10000)
        End Try
    End Sub

    Private Shared Function LastVisit(ByVal host As Host) As VisitOccasion
        Dim last As New BsOccasionGetLastByHostID(host.ID.Number, New SolveZoGlobalSettings().UserDefinedFields)
        last.Execute()
        Return last.Result
    End Function

    Private Shared Function Visits(ByVal host As Host) As Integer
        Using con As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & Path.Combine(Environment.CurrentDirectory, "solvezo.db"))
            con.Open()
            Using cmd = con.CreateCommand()
                cmd.CommandText = "SELECT count(*) FROM visitoccasion WHERE hostid = @hostid"
                cmd.Parameters.AddWithValue("@hostid", host.ID.Number)
                Return CInt(cmd.ExecuteScalar())
            End Using
        End Using
    End Function

    Private Shared Function FormText(ByVal form As Form) As String
        Return String.Join(" ", form.Controls.Find("lblInfo", True).Concat(form.Controls.Find("lblVisitorInfo", True)).Select(Function(c) c.Text))
    End Function

    Private Shared Function WaitFor(ByVal condition As Func(Of Boolean?)) As Boolean
        Dim until = Date.Now.AddSeconds(30)
        Do
            If condition() = True Then Return True
            Thread.Sleep(250)
        Loop While Date.Now < until
        Return False
    End Function

End Class
