' A stand-in for a serial port with a reader on it (the Scanner's RFID and card readers), because
' this machine has no COM ports and Mono's SerialPort does not open a pseudo-terminal. When the
' environment variable SerialPortStandIn_<port name> (e.g. SerialPortStandIn_COM5) names a file or
' a named pipe, each line written to it is read as one line from the reader; without it the real
' serial port is opened.

''' <summary>
''' A serial port read line by line.
''' </summary>
Public Class SerialPort
    Private ReadOnly _port As System.IO.Ports.SerialPort
    Private ReadOnly _file As String
    Private _reader As StreamReader

    Public Sub New(ByVal portName As String)
        _port = New System.IO.Ports.SerialPort(portName)
        _file = Environment.GetEnvironmentVariable("SerialPortStandIn_" & portName)
    End Sub

    Public ReadOnly Property PortName As String
        Get
            Return _port.PortName
        End Get
    End Property

    Public ReadOnly Property IsOpen As Boolean
        Get
            If String.IsNullOrEmpty(_file) Then Return _port.IsOpen
            Return _reader IsNot Nothing
        End Get
    End Property

    Public Sub Open()
        If String.IsNullOrEmpty(_file) Then
            _port.Open()
        Else
            ' Lines already in the file were read before this port was opened.
            Dim fs As New FileStream(_file, FileMode.OpenOrCreate, FileAccess.Read, FileShare.ReadWrite)
            If fs.CanSeek Then fs.Seek(0, SeekOrigin.End)
            _reader = New StreamReader(fs)
        End If
    End Sub

    ''' <summary>
    ''' Blocks until a line comes; the line is returned without its line feed.
    ''' </summary>
    Public Function ReadLine() As String
        If String.IsNullOrEmpty(_file) Then Return _port.ReadLine()
        Do
            Dim line = _reader.ReadLine()
            If line IsNot Nothing Then Return line
            Threading.Thread.Sleep(100)
        Loop
    End Function
End Class
