' Bridges an RFID reader on a serial port to a named pipe. Card data read from the port is
' forwarded to a pipe server whose name arrives beforehand as a "server:" token on this process's
' own listening pipe. StartListening must run first, and it sets up both ends only when the RCO
' setting is enabled; otherwise both manager fields stay Nothing. The two handlers share state
' only through the stored server name.
Imports System.Windows.Forms
Imports Alnovik.BusinessServices
Imports Alnovik.ApplicationFramework
Imports SolveZo.Common

Public Class RCOReaderService
#Region "Var/Constants"


    Private _serialPortManager As SerialPortManager
    Private _notifyIcon As NotifyIcon = Nothing
    Private _pipeManager As NamedPipeManager
    Private _responseServer As String = String.Empty
#End Region

#Region "Properties"

    ''' <summary>
    ''' Stays Nothing unless StartListening has run with RCO enabled.
    ''' </summary>
    Public ReadOnly Property SerialPortManager As SerialPortManager
        Get
            Return _serialPortManager
        End Get
    End Property

#End Region

#Region "Method:StartListening"

    Public Sub StartListening(ByVal controller As ScannerController, ByVal notifyIcon As NotifyIcon)
        _notifyIcon = notifyIcon
        If controller.GlobalSettings.RcoRCardM5SystemSetting.httpRcoEnable = True Then
            _serialPortManager = New SerialPortManager(controller.GlobalSettings.RcoRCardM5SystemSetting.RCORFIDCOMPort)
            AddHandler _serialPortManager.ReceivedSerialData, AddressOf ReceivedSerialData

            _pipeManager = New NamedPipeManager
            _pipeManager.StartListen("SolveZo_Pipe_Rco_Server")
            AddHandler _pipeManager.PipeMessage, AddressOf PipeMessage
        End If
    End Sub

    Private Sub PipeMessage(ByVal data As String)
        Try
            LogEvent.AddEventLog("ScannerUI:COMPORT:InitRcoCOMPORT", "CardId:" + data)

            ' The message holds comma-separated tokens, and the last one starting with "server:"
            ' wins. For example, "a:1,server:P2" stores "P2". Replace strips every occurrence of
            ' the prefix, not only the leading one.
            Dim cmd As String() = data.Split(","c)

            For Each c As String In cmd
                If c.StartsWith("server:") Then
                    _responseServer = c.Replace("server:", "")
                End If
            Next
        Catch ex As Exception
            LogEvent.AddEventLog("ScannerUI:COMPORT:InitRcoCOMPORT", "CardId:" + ex.Message, , EventLogEntryType.Error)
        End Try
    End Sub

    Private Sub ReceivedSerialData(ByVal data As String)
        Try
            data = data.Replace(vbCr, "")
            If (data.Trim = String.Empty) Then
                Exit Sub
            End If

            ' A new sender is created for each read. It is local to this method and separate from
            ' the listening manager in the field it shadows.
            Dim _pipeManager As New NamedPipeManager
            _pipeManager.Send(data, _responseServer, 1000)

            LogEvent.AddEventLog("ScannerUI:COMPORT:InitRcoCOMPORT", "CardId:" + data)
        Catch ex As Exception
            LogEvent.AddEventLog("ScannerUI:COMPORT:InitRcoCOMPORT", "CardId:" + ex.Message, , EventLogEntryType.Error)
        End Try
    End Sub

#End Region
End Class
