' Runs a background worker that deletes log files older than seven days from the machine-wide
' SolveZo log folder, then sleeps before checking again. StartMe starts the thread. StopMe clears
' _run and aborts it, and the worker's filtered Catch lets the abort pass.
Imports System.Threading
Imports SolveZo.BusinessObjects
Imports System.IO
Imports Alnovik.BusinessServices

Public Class DeleteOlderLogs
    Private _run As Boolean = True 'run the thread is true 
    Private _DeleteOlderLogsFilesThread As Thread = Nothing

    Public Sub StartMe()
        Try
            _DeleteOlderLogsFilesThread = New Thread(AddressOf DeleteOlderLogsFiles)
            _DeleteOlderLogsFilesThread.IsBackground = True
            _DeleteOlderLogsFilesThread.Start()
        Catch ex As Exception
            LogEvent.AddEventLog(Me, "DeleteOlderLogsFilesThread:StartMe:" & ex.Message, "SolveZo", EventLogEntryType.Error)
        End Try
    End Sub

    Public Sub StopMe()
        _run = False
        Try
            If Not _DeleteOlderLogsFilesThread Is Nothing AndAlso _DeleteOlderLogsFilesThread.IsAlive() Then
                _DeleteOlderLogsFilesThread.Abort()
            End If
        Catch ex As Exception
            LogEvent.AddEventLog(Me, "DeleteOlderLogsFilesThread:StopMe:" & ex.Message, "SolveZo", EventLogEntryType.Error)
        End Try
    End Sub

    Private Sub DeleteOlderLogsFiles()
        While (_run)
            Try

                ' When the folder is missing, the pass does nothing but wait.
                If IO.Directory.Exists(GetCommonProviderInfoFilePath("SolveZo")) Then
                    Dim files As String() = IO.Directory.GetFiles(GetCommonProviderInfoFilePath("SolveZo"))
                    For i As Integer = 0 To files.Length - 1
                        ' The test is case-sensitive and runs over the whole path, so a file whose
                        ' name contains only "Log" with a capital L is kept.
                        If files(i).Contains("log") Then
                            Dim msDiff As TimeSpan = DateTime.Now.Subtract(File.GetLastWriteTime(files(i)))
                            ' Age comes from the last write time: a file written 8 days ago gives
                            ' TotalDays of about 8 and is deleted, while one written exactly 7
                            ' days ago is kept.
                            If (msDiff.TotalDays > 7) Then
                                System.IO.File.Delete(files(i))
                            End If
                        End If

                    Next
                End If
                ' 90000000 ms is 25 hours between passes.
                Thread.Sleep(90000000)

            Catch ex As Exception When Not TypeOf ex Is System.Threading.ThreadAbortException
                ' The wait comes before the log call, so the entry is written about 25 hours after
                ' the failure, or not at all if StopMe aborts the thread during the wait.
                Thread.Sleep(90000000)
                LogEvent.AddEventLog(Me, "DeleteOlderLogs:DeleteOlderLogs:" & ex.Message, "SolveZo", EventLogEntryType.Error)
            End Try
        End While
    End Sub

    Private Shared Function GetCommonProviderInfoFilePath(ByVal appShortName As String) As String
        ' Resolves to CommonApplicationData\SolveZo\Log, which is shared by all users on the
        ' machine.
        Return Path.Combine(GetCommonDataSettingsFolder(appShortName), "Log")
    End Function

    Private Shared Function GetCommonDataSettingsFolder(ByVal appShortName As String) As String
        ' The common application data folder is defined once on the machine
        Return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), appShortName)
    End Function

End Class
