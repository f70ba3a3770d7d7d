Imports Alnovik.BusinessServices

''' <summary>
''' Listens to a reader on a serial port and raises ReceivedSerialData for each line it sends.
''' The event is raised on the listening thread.
''' </summary>
Public Class SerialPortManager
    Private _port As SerialPortStandIn.SerialPort
    Private _listener As Threading.Thread

    Public Event ReceivedSerialData(ByVal data As String)

    Public Sub New(ByVal comPort As Integer)
        _port = New SerialPortStandIn.SerialPort("COM" & comPort)
        _listener = New Threading.Thread(AddressOf Listen)
        _listener.IsBackground = True
        _listener.Start()
    End Sub

    Private Sub Listen()
        Try
            _port.Open()
            Do While _port.IsOpen
                RaiseEvent ReceivedSerialData(_port.ReadLine())
            Loop
        Catch ex As Exception
            LogEvent.AddEventLog("SerialPortManager:" & _port.PortName, ex.Message, , EventLogEntryType.Error)
        End Try
    End Sub
End Class
