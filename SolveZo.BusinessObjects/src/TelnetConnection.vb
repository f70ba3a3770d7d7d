Imports System.Net.Sockets
Imports System.Text

''' <summary>
''' A plain Telnet session over TCP for routers that take commands by Telnet. Read collects
''' what the router sends until it pauses; option requests are refused (only SGA is accepted).
''' </summary>
Public Class TelnetConnection
    Private _tcpSocket As TcpClient
    Private _timeOutMs As Integer = 100

    Public Sub New(ByVal hostname As String, ByVal port As Integer)
        _tcpSocket = New TcpClient(hostname, port)
    End Sub

    Public Sub Close()
        If _tcpSocket IsNot Nothing Then _tcpSocket.Close()
    End Sub

    Public ReadOnly Property IsConnected As Boolean
        Get
            Return _tcpSocket IsNot Nothing AndAlso _tcpSocket.Connected
        End Get
    End Property

    ''' <summary>
    ''' Answers the login and password prompts (text ending in ":"), waiting loginTimeOutMs for each.
    ''' </summary>
    Public Function Login(ByVal username As String, ByVal password As String, ByVal loginTimeOutMs As Integer) As String
        Dim oldTimeOutMs As Integer = _timeOutMs
        _timeOutMs = loginTimeOutMs
        Dim s As String = Read()
        If Not s.TrimEnd().EndsWith(":") Then Throw New Exception("Failed to connect : no login prompt")
        WriteLine(username)
        s &= Read()
        If Not s.TrimEnd().EndsWith(":") Then Throw New Exception("Failed to connect : no password prompt")
        WriteLine(password)
        s &= Read()
        _timeOutMs = oldTimeOutMs
        Return s
    End Function

    Public Sub WriteLine(ByVal cmd As String)
        Write(cmd & vbLf)
    End Sub

    Public Sub Write(ByVal cmd As String)
        If Not IsConnected Then Return
        Dim buf As Byte() = Encoding.ASCII.GetBytes(cmd.Replace(ChrW(Verbs.IAC), ChrW(Verbs.IAC) & ChrW(Verbs.IAC)))
        _tcpSocket.GetStream().Write(buf, 0, buf.Length)
    End Sub

    Public Function Read() As String
        If Not IsConnected Then Return Nothing
        Dim sb As New StringBuilder
        Do
            ParseTelnet(sb)
            Threading.Thread.Sleep(_timeOutMs)
        Loop While _tcpSocket.Available > 0
        Return sb.ToString()
    End Function

    Private Sub ParseTelnet(ByVal sb As StringBuilder)
        Dim stream As NetworkStream = _tcpSocket.GetStream()
        While _tcpSocket.Available > 0
            Dim input As Integer = stream.ReadByte()
            If input = Verbs.IAC Then
                Dim verb As Integer = stream.ReadByte()
                If verb = -1 Then Exit While
                Select Case verb
                    Case Verbs.IAC
                        sb.Append(ChrW(verb))
                    Case Verbs.DO, Verbs.DONT, Verbs.WILL, Verbs.WONT
                        Dim inputOption As Integer = stream.ReadByte()
                        If inputOption = -1 Then Exit While
                        stream.WriteByte(Verbs.IAC)
                        If inputOption = Options.SGA Then
                            stream.WriteByte(If(verb = Verbs.DO, Verbs.WILL, Verbs.DO))
                        Else
                            stream.WriteByte(If(verb = Verbs.DO, Verbs.WONT, Verbs.DONT))
                        End If
                        stream.WriteByte(CByte(inputOption))
                End Select
            ElseIf input <> -1 Then
                sb.Append(ChrW(input))
            End If
        End While
    End Sub
End Class
