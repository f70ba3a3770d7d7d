Public Class WriterLogger

    Private tmr As New TimerVisit()
    Private oWrite As System.IO.StreamWriter


    Public Sub Log(ByVal msg As String)
        Try
            ' Each entry measures the time since construction or the previous Log call, because
            ' the timer restarts after writing.
            tmr.StopTimer()
            oWrite.WriteLine(msg & " Finished after:  " & tmr.ElapsedTime & " (hh:mm:ss.mmmmmmm).")
            oWrite.WriteLine()
            ' Flushing per entry keeps the file current even if Close is never called.
            oWrite.Flush()
            tmr.StartTimer()
        Catch exP As Exception
            ' Failures, including Log after Close has set the writer to Nothing, go to the console
            ' instead of throwing.
            System.Console.WriteLine("<!> Log error: " & exP.ToString)
        End Try
    End Sub

    Public Sub New(ByVal fileName As String)
        ' CreateText overwrites an existing file, and ".txt" is always appended, so pass the name
        ' without an extension.
        oWrite = System.IO.File.CreateText(fileName & ".txt")
        tmr.StartTimer()
    End Sub

    Public Sub Close()
        oWrite.Close()
        oWrite = Nothing
    End Sub

End Class


Public Class TimerVisit
    Private _start As DateTime
    Private _stop As DateTime

#Region " Constructors & Destructors "
    ''' <summary>
    ''' defines constructor, initializes start and stop times
    ''' </summary>
    Public Sub New()
        MyBase.New()
        ' Setting start and then stop makes ElapsedTime near zero until the timer is used.
        StartTimer()
        StopTimer()
    End Sub
#End Region

#Region " Methods "
    ''' <summary>
    ''' start the timer
    ''' </summary>
    Public Sub StartTimer()
        _start = DateTime.Now()
    End Sub

    ''' <summary>
    ''' stop the timer
    ''' </summary>
    Public Sub StopTimer()
        _stop = DateTime.Now()
    End Sub

    ''' <summary>
    ''' show console and write out elapsed time with description
    ''' </summary>
    Public Sub Console(ByVal strDesc As String)
        System.Console.WriteLine(ElapsedTimeDescription(strDesc))
    End Sub
#End Region

#Region " Accessors "
    ''' <summary>
    ''' get elapsed time between start and stop
    ''' </summary>
    Public ReadOnly Property ElapsedTime() As String
        Get
            ' A 90.5-second gap gives "00:01:30.5000000"; a stop earlier than the start gives a
            ' negative span.
            dim tsElapsed as TimeSpan = _stop - _start
            dim strResult = tsElapsed.ToString()
            return strResult
        End Get
    End Property

    ''' <summary>
    ''' get elapsed time with a passed description, followed by the start and stop times in parentheses
    ''' </summary>
    Default Public ReadOnly Property ElapsedTimeDescription(ByVal strDesc As String) As String
        Get
            dim strResult as String = "x " & strDesc & " elapsed for " & ElapsedTime & " sec (" & _start & " to " & _stop & ")"
            return strResult
        End Get
    End Property
#End Region

End Class
