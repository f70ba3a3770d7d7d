Imports SolveZo.BusinessObjects

''' <summary>
''' The Scanner's main window. It stays hidden; the program shows in the tray, and each reader
''' event is shown as a NotifyDialog.
''' </summary>
Public Class ScannerUI
    Private Const NOTIFY_INTERVAL As Integer = 3000

    Private _controller As ScannerController
    Private _staffClockService As StaffClockService
    Private _rcoReaderService As RCOReaderService

    Public ReadOnly Property NotifyIcon As NotifyIcon
        Get
            Return NotifyIcon1
        End Get
    End Property

    Public Sub Init(ByVal controller As ScannerController, ByVal staffClockService As StaffClockService, ByVal rcoReaderService As RCOReaderService)
        _controller = controller
        _staffClockService = staffClockService
        _rcoReaderService = rcoReaderService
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
