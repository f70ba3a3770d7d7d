Imports SolveZo.BusinessObjects
Imports SolveZo.Common

''' <summary>
''' The Scanner's main window. It stays hidden; the program shows in the tray, each reader event
''' is shown as a NotifyDialog, and the visitor codes read by the barcode scanner go to the kiosk.
''' </summary>
Public Class ScannerUI
    Private Const NOTIFY_INTERVAL As Integer = 3000
    Private Const KIOSK_SCAN_PIPE As String = "SolveZo_Pipe_Manager_Server_VLKiosk"

    Private _controller As ScannerController
    Private _staffClockService As StaffClockService
    Private _rcoReaderService As RCOReaderService
    Private _barcodeScanner As SerialPortManager

    Public ReadOnly Property NotifyIcon As NotifyIcon
        Get
            Return NotifyIcon1
        End Get
    End Property

    Public Sub Init(ByVal controller As ScannerController, ByVal staffClockService As StaffClockService, ByVal rcoReaderService As RCOReaderService)
        _controller = controller
        _staffClockService = staffClockService
        _rcoReaderService = rcoReaderService
        ' Port 0 means no barcode scanner on this PC.
        If controller.LocalSettings.ScannerCOMPort > 0 Then
            _barcodeScanner = New SerialPortManager(controller.LocalSettings.ScannerCOMPort)
            AddHandler _barcodeScanner.ReceivedSerialData, AddressOf ReceivedScanCode
        End If
    End Sub

    ''' <summary>
    ''' The kiosk signs in or out the visitor of a scanned code; while no kiosk runs, scans are
    ''' not used.
    ''' </summary>
    Private Sub ReceivedScanCode(ByVal data As String)
        data = data.Replace(vbCr, "").Trim()
        If data = String.Empty OrElse Not ScannerHelper.IsSolveZoAppRunning() Then
            Return
        End If
        Call New NamedPipeManager().Send(data, KIOSK_SCAN_PIPE, 1000)
    End Sub

    ''' <summary>
    ''' Called from the reader threads; the dialog is shown on the window's thread.
    ''' </summary>
    Public Sub ShowNotify(ByVal vo As VisitOccasion, ByVal header As String, ByVal occasionType As ScannerHelper.OccasionTypes)
        Invoke(Sub()
                   Using dlg As New NotifyDialog
                       dlg.Timer1.Interval = NOTIFY_INTERVAL
                       dlg.ShowDialog(vo, header, occasionType)
                   End Using
               End Sub)
    End Sub

    Public Sub ShowNotify(ByVal header As String, ByVal message As String, ByVal occasionType As ScannerHelper.OccasionTypes)
        Invoke(Sub()
                   Using dlg As New NotifyDialog
                       dlg.Timer1.Interval = NOTIFY_INTERVAL
                       dlg.ShowDialog(header, message, occasionType)
                   End Using
               End Sub)
    End Sub

    Private Sub ScannerUI_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        Hide()
    End Sub

    Private Sub mnuExit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuExit.Click
        NotifyIcon1.Visible = False
        Application.Exit()
    End Sub
End Class
