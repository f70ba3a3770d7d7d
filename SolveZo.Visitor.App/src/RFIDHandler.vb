Imports Alnovik.BusinessServices
Imports System.Threading

''' <summary>
''' The Bewator RFID reader on the kiosk's COM port (BewatorSettings.RFIDComPort). Each card read
''' is kept as the RFID that the next sign-in sends with the visitor, and ReceivedSerialData is
''' raised on the reading thread.
''' </summary>
Public Class RFIDHandler

    Public Event ReceivedSerialData(ByVal rfidId As String)

    Private _port As SerialPortStandIn.SerialPort
    Private _rfid As String = String.Empty

    Public ReadOnly Property GetRFID As String
        Get
            Return _rfid
        End Get
    End Property

    Public Sub ClearRFID()
        _rfid = String.Empty
    End Sub

    Public Sub InitScannerCOMPORT()
        _port = New SerialPortStandIn.SerialPort("COM" & VisitorApplication.Singleton.LocalSettings.BewatorSettings.RFIDComPort)
        Dim listener As New Thread(AddressOf Listen)
        listener.IsBackground = True
        listener.Start()
    End Sub

    Private Sub Listen()
        Try
            _port.Open()
            Do While _port.IsOpen
                Dim data As String = _port.ReadLine().Replace(vbCr, "").Trim()
                If data <> String.Empty Then
                    _rfid = data
                    RaiseEvent ReceivedSerialData(data)
                End If
            Loop
        Catch ex As Exception
            LogEvent.AddEventLog("RFIDHandler:" & _port.PortName, ex.Message, "SolveZo", EventLogEntryType.Error, 0)
        End Try
    End Sub

End Class
