' Stand-in for WeOnlyDo.Client.SSH (wodSSH.NET), a commercial SSH/Telnet client component
' that can't be had here. It keeps the members the router classes call: Telnet runs over a
' TcpClient, SSH2 over the SSH.NET package (password login, one shell). Received text is kept
' in a buffer that WaitFor/Execute/Receive read; DataReceivedEvent tells of new text.
Imports System.Net.Sockets
Imports System.Text.RegularExpressions
Imports Renci.SshNet

Namespace WeOnlyDo.Client

    Public Class SSH

        Public Enum EncryptionMethods
            None
            AUTO
        End Enum

        Public Enum SupportedProtocols
            Telnet
            SSH2
        End Enum

        Public Class FingerPrintArgs
            Inherits EventArgs
            Public Property FingerPrint As String
            Public Property Accept As Boolean
        End Class

        Public Class DataReceivedArgs
            Inherits EventArgs
            Public Property BytesCount As Integer
        End Class

        Public Event FingerPrintEvent(ByVal Sender As Object, ByVal Args As FingerPrintArgs)
        Public Event DataReceivedEvent(ByVal Sender As Object, ByVal Args As DataReceivedArgs)

        Public Property Hostname As String = String.Empty
        Public Property Login As String = String.Empty
        Public Property Password As String = String.Empty
        Public Property Port As Integer = 22
        Public Property Blocking As Boolean = False
        Public Property Encryption As EncryptionMethods = EncryptionMethods.AUTO
        Public Property Protocol As SupportedProtocols = SupportedProtocols.SSH2
        Public Property LicenseKey As String = String.Empty
        ''' <summary>Seconds WaitFor and Execute wait for their pattern.</summary>
        Public Property Timeout As Integer = 30
        Public Property DataReady As Integer

        Private ReadOnly _buffer As New StringBuilder
        Private _tcp As TcpClient
        Private _ssh As SshClient
        Private _shell As ShellStream

        Public Sub Connect(ByVal host As String, ByVal hostPort As Integer)
            Hostname = host
            Port = hostPort
            Connect()
        End Sub

        Public Sub Connect()
            If Protocol = SupportedProtocols.Telnet Then
                _tcp = New TcpClient(Hostname, If(Port = 22, 23, Port))
                Dim reader As New Thread(AddressOf ReadTelnet)
                reader.IsBackground = True
                reader.Start()
            Else
                _ssh = New SshClient(Hostname, Port, Login, Password)
                AddHandler _ssh.HostKeyReceived, Sub(s, e)
                                                     Dim args As New FingerPrintArgs With {.FingerPrint = BitConverter.ToString(e.FingerPrint)}
                                                     RaiseEvent FingerPrintEvent(Me, args)
                                                     e.CanTrust = args.Accept
                                                 End Sub
                _ssh.Connect()
                _shell = _ssh.CreateShellStream("vt100", 80, 24, 800, 600, 4096)
                AddHandler _shell.DataReceived, Sub(s, e) AddReceived(Encoding.UTF8.GetString(e.Data))
            End If
        End Sub

        Public Sub Send(ByVal text As String)
            If _shell IsNot Nothing Then
                _shell.Write(text)
                _shell.Flush()
            ElseIf _tcp IsNot Nothing Then
                Dim bytes As Byte() = Encoding.ASCII.GetBytes(text)
                _tcp.GetStream().Write(bytes, 0, bytes.Length)
            Else
                Throw New InvalidOperationException("Not connected.")
            End If
        End Sub

        ''' <summary>Takes up to count characters of the received text.</summary>
        Public Function Receive(ByVal count As Integer) As String
            SyncLock _buffer
                count = Math.Min(count, _buffer.Length)
                Dim text As String = _buffer.ToString(0, count)
                _buffer.Remove(0, count)
                Return text
            End SyncLock
        End Function

        ''' <summary>
        ''' Waits until the received text holds pattern ("regex:..." for a regular expression) and
        ''' returns the text up to and including it.
        ''' </summary>
        Public Function WaitFor(ByVal pattern As String) As String
            Dim regex As Regex = If(pattern.StartsWith("regex:"), New Regex(pattern.Substring(6), RegexOptions.Multiline), New Regex(Regex.Escape(pattern)))
            Dim until As Date = Date.Now.AddSeconds(Timeout)
            Do
                SyncLock _buffer
                    Dim m As Match = regex.Match(_buffer.ToString())
                    If m.Success Then
                        Dim text As String = _buffer.ToString(0, m.Index + m.Length)
                        _buffer.Remove(0, m.Index + m.Length)
                        Return text
                    End If
                End SyncLock
                If Date.Now > until Then Throw New TimeoutException("Timeout waiting for " & pattern)
                Thread.Sleep(50)
            Loop
        End Function

        Public Function Execute(ByVal command As String, ByVal pattern As String) As String
            Send(command)
            Return WaitFor(pattern)
        End Function

        Public Sub Disconnect()
            If _shell IsNot Nothing Then _shell.Dispose() : _shell = Nothing
            If _ssh IsNot Nothing Then _ssh.Disconnect() : _ssh.Dispose() : _ssh = Nothing
            If _tcp IsNot Nothing Then _tcp.Close() : _tcp = Nothing
        End Sub

        Private Sub AddReceived(ByVal text As String)
            If text.Length = 0 Then Return
            SyncLock _buffer
                _buffer.Append(text)
                DataReady = _buffer.Length
            End SyncLock
            RaiseEvent DataReceivedEvent(Me, New DataReceivedArgs With {.BytesCount = text.Length})
        End Sub

        ' Reads the Telnet stream; option requests (IAC DO/WILL x) are refused (IAC WONT/DONT x).
        Private Sub ReadTelnet()
            Try
                Dim stream As NetworkStream = _tcp.GetStream()
                Dim data(4095) As Byte
                Do
                    Dim n As Integer = stream.Read(data, 0, data.Length)
                    If n <= 0 Then Exit Do
                    Dim text As New StringBuilder
                    Dim i As Integer = 0
                    While i < n
                        If data(i) = 255 AndAlso i + 2 < n AndAlso data(i + 1) >= 251 Then
                            If data(i + 1) = 251 OrElse data(i + 1) = 253 Then
                                stream.Write(New Byte() {255, If(data(i + 1) = 253, CByte(252), CByte(254)), data(i + 2)}, 0, 3)
                            End If
                            i += 3
                        Else
                            text.Append(ChrW(data(i)))
                            i += 1
                        End If
                    End While
                    AddReceived(text.ToString())
                Loop
            Catch ex As Exception
            End Try
        End Sub

    End Class

End Namespace
