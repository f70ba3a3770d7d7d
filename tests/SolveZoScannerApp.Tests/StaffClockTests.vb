Imports System.Threading
Imports System.Windows.Forms
Imports Alnovik.BusinessServices
Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices

''' <summary>
''' The Scanner runs as the program does, on a new stand-in database, with the staff RFID reader
''' on COM5 given by the serial port stand-in as a file of read lines.
''' </summary>
Public Class StaffClockTests

    <Fact>
    Public Sub StaffRfidReadClocksInThenSecondReadClocksOut()
        Dim dir = Path.Combine(Path.GetTempPath(), "scanner" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        Environment.CurrentDirectory = dir
        Dim provider As New SolveZo.Provider.Sqlite.SqliteSolveZoProvider()
        provider.Setup("Data Source=" & Path.Combine(dir, "solvezo.db"))
        ServiceManager.Singleton.CurrentProvider = provider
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

            File.AppendAllText(reads, "RF1001" & vbCrLf)
            Assert.True(WaitFor(Function() LastVisit(host) Is Nothing OrElse LastVisit(host).LogoutTime.HasValue))
            Assert.Equal(1, Visits(host))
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
        Dim opts As New IVisitOccasionServices.GetListOptions With {.GetHost = True, .Scope = IVisitOccasionServices.GetListOptions.ScopeType.StaffAll}
        Dim list As New BsOccasionGetList(New SolveZoGlobalSettings().UserDefinedFields, opts)
        list.Execute()
        Return list.Result.Where(Function(v) v.Host.ID.Number = host.ID.Number).Count()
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
