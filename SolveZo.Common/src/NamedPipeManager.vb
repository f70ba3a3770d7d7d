Imports System.IO
Imports System.IO.Pipes
Imports System.Threading
Imports Alnovik.BusinessServices

''' <summary>
''' Messages between the SolveZo programs on one PC over named pipes (e.g.
''' "SolveZo_Pipe_Tray_Server"): StartListen raises PipeMessage for every text sent to the pipe
''' until StopListen, Send sends one text to another program's pipe.
''' </summary>
Public Class NamedPipeManager

    Public Delegate Sub PipeMessageEventHandler(ByVal data As String)

    ''' <summary>
    ''' Raised on the listening thread; forms pass it to their own thread with Invoke.
    ''' </summary>
    Public Event PipeMessage As PipeMessageEventHandler

    Private _pipeName As String
    Private _trimLines As Boolean
    Private _thread As Thread
    Private _stopped As Boolean

    Public Sub StartListen(ByVal pipeName As String)
        Listen(pipeName, False)
    End Sub

    ''' <summary>
    ''' Listens for a QR scanner, which ends each code with a line break: the break is removed.
    ''' </summary>
    Public Sub StartListenCovidQr(ByVal pipeName As String)
        Listen(pipeName, True)
    End Sub

    ''' <summary>
    ''' Ends the listening: the waiting pipe is woken by an empty text, which is not raised.
    ''' </summary>
    Public Sub StopListen()
        _stopped = True
        Send(String.Empty, _pipeName, 1000)
    End Sub

    Private Sub Listen(ByVal pipeName As String, ByVal trimLines As Boolean)
        _pipeName = pipeName
        _trimLines = trimLines
        _thread = New Thread(AddressOf ListenLoop)
        _thread.IsBackground = True
        _thread.Start()
    End Sub

    Private Sub ListenLoop()
        While Not _stopped
            Try
                Using server As New NamedPipeServerStream(_pipeName, PipeDirection.In, NamedPipeServerStream.MaxAllowedServerInstances)
                    server.WaitForConnection()
                    Dim data As String
                    Using reader As New StreamReader(server)
                        data = reader.ReadToEnd()
                    End Using
                    If _trimLines Then data = data.Trim(ControlChars.Cr, ControlChars.Lf)
                    If Not _stopped Then RaiseEvent PipeMessage(data)
                End Using
            Catch ex As Exception
                LogEvent.AddEventLog("NamedPipeManager:Listen", ex.Message, "SolveZo", EventLogEntryType.Error, 0)
                Thread.Sleep(1000)
            End Try
        End While
    End Sub

    ''' <summary>
    ''' Sends the text to the pipe; gives up after timeout milliseconds when nobody listens.
    ''' </summary>
    Public Sub Send(ByVal message As String, ByVal pipeName As String, ByVal timeout As Integer)
        Try
            Using client As New NamedPipeClientStream(".", pipeName, PipeDirection.Out)
                client.Connect(timeout)
                Using writer As New StreamWriter(client)
                    writer.Write(message)
                End Using
            End Using
        Catch ex As Exception
            LogEvent.AddEventLog("NamedPipeManager:Send", ex.Message, "SolveZo", EventLogEntryType.Error, 0)
        End Try
    End Sub

End Class
