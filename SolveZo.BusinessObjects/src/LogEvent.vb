Imports System.IO

Namespace Global.Alnovik.BusinessServices

    ''' <summary>
    ''' The suite's event log. Each entry is one line appended to a daily file in
    ''' CommonApplicationData\SolveZo\Log, the folder DeleteOlderLogs clears after 7 days.
    ''' Callers pass the sender (an object or a name), the text, the source program, the entry
    ''' type and an id. Logging never throws into the caller.
    ''' </summary>
    Public Module LogEvent

        Private ReadOnly _lock As New Object

        Public Sub AddEventLog(ByVal sender As Object, ByVal message As String, Optional ByVal source As String = "SolveZo", _
                               Optional ByVal type As EventLogEntryType = EventLogEntryType.Information, Optional ByVal eventId As Integer = 0)
            Try
                Dim senderName As String = If(TypeOf sender Is String, CStr(sender), If(sender Is Nothing, String.Empty, sender.GetType.Name))
                Dim folder As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "SolveZo", "Log")
                Dim line As String = String.Format("{0:yyyy-MM-dd HH:mm:ss}" & vbTab & "{1}" & vbTab & "{2}" & vbTab & "{3}" & vbTab & "{4}" & vbTab & "{5}", _
                                                   Date.Now, type, source, eventId, senderName, message)
                SyncLock _lock
                    Directory.CreateDirectory(folder)
                    File.AppendAllText(Path.Combine(folder, "SolveZo_" & Date.Today.ToString("yyyyMMdd") & ".log"), line & Environment.NewLine)
                End SyncLock
            Catch ex As Exception
                Debug.WriteLine(message)
            End Try
        End Sub

    End Module

End Namespace
