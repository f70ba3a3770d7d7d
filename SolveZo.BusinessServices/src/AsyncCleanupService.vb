' Runs a background thread that reloads the global settings and then runs the asynchronous
' cleanup-table business service, every 30 minutes. StartMe must come first, because it stores the
' settings object the thread reloads on each pass. StopMe clears the run flag and aborts the
' thread. Any other failure is logged, and the loop retries after 100 seconds.
Imports System.Security.Cryptography
Imports System.IO.Path
Imports System.IO.File
Imports Alnovik.BusinessServices
Imports System.Threading
Imports SolveZo.BusinessObjects
Imports System.Diagnostics
Imports Newtonsoft.Json

Public Class AsyncCleanupService

#Region " Private Fields "

    Private _asyncCleanupThread As Thread = Nothing
    Private _globalSetting As SolveZoGlobalSettings
    ''' <summary>
    ''' Loop flag read by the worker on each pass; StopMe sets it False.
    ''' </summary>
    Private _run As Boolean = True

#End Region

#Region " Public Methods "

    Public Sub StartMe(ByVal globalSetting As SolveZoGlobalSettings)
        _globalSetting = globalSetting
        Try
            _asyncCleanupThread = New Thread(AddressOf AsyncCleanupTable)
            _asyncCleanupThread.IsBackground = True
            _asyncCleanupThread.Start()
        Catch ex As Exception
            LogEvent.AddEventLog(Me, "AsyncCleanupManager:StartMe:" & ex.Message, "SolveZo", EventLogEntryType.Information, 0)
        End Try
    End Sub

    Public Sub StopMe()
        _run = False
        Try
            If (_asyncCleanupThread IsNot Nothing AndAlso _asyncCleanupThread.IsAlive) Then
                _asyncCleanupThread.Abort()
            End If
        Catch ex As Exception
            LogEvent.AddEventLog(Me, "AsyncCleanupManager:StopMe:" & ex.Message, "SolveZo", EventLogEntryType.Information, 0)
        End Try
    End Sub

#End Region

#Region " Private Methods "

    Private Sub AsyncCleanupTable()
        While _run
            Try
                SettingsManager.LoadGlobalSettings(_globalSetting)
                Dim isCloud As Boolean
                ' A cloud company ID above zero selects cloud mode (ID 5 is cloud, ID 0 is not).
                isCloud = _globalSetting.CloudCompanySettings.ID > 0
                Dim bs As BsAsyncCleanupTable = New BsAsyncCleanupTable(isCloud)
                bs.Execute()
                ' 60000 ms × 30 = 1,800,000 ms, so one cleanup runs every 30 minutes.
                Thread.Sleep(60000 * 30)
            Catch ex As Exception When Not TypeOf ex Is System.Threading.ThreadAbortException
                LogEvent.AddEventLog(Me, "AsyncCleanupManager:AsyncCleanupTable:" & ex.Message, "SolveZo", EventLogEntryType.Information, 0)
                Thread.Sleep(100000)
            End Try
        End While
    End Sub

#End Region

End Class
