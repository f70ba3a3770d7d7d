Imports System.Threading
Imports SolveZo.BusinessObjects
Imports System.DirectoryServices
Imports Alnovik.BusinessServices

Public Class DirectoryService
    ''' <summary>
    ''' Worker thread created by Start; IsActive and StopService read it, and StopService clears it.
    ''' </summary>
    Dim _thrSyncUser As Thread = Nothing
    Dim _directory As Directory = Nothing
    Dim _runAlways As Boolean = True
    Dim _globalSettings As SolveZoGlobalSettings = Nothing

    Public Sub Start(ByVal runAlways As Boolean, ByVal globalSetting As SolveZoGlobalSettings)
        _runAlways = runAlways
        _globalSettings = globalSetting
        _thrSyncUser = New Thread(AddressOf Run)
        _thrSyncUser.Priority = ThreadPriority.Lowest
        _thrSyncUser.IsBackground = True
        ' It runs as a lowest-priority background thread, so it does not keep the process alive
        ' when the application exits.
        _thrSyncUser.Start()
    End Sub

    Private Sub Run()
        Dim continueRunning As Boolean = True
        While continueRunning
            Executer()
            If _runAlways = True Then
                ' 1800000 ms is 30 minutes between import passes.
                Thread.Sleep(1800000) '3600000=1hour
            Else
                ' With runAlways False, Run makes a single pass and the thread ends, after which
                ' IsActive reports False.
                continueRunning = False
            End If
        End While
    End Sub

    Private Sub Executer()
        Try
            _directory = New Directory(_runAlways, _globalSettings)
            If _directory.HasADsettings() = True Then
                _directory.StartImport()
                _directory = Nothing
            End If
        Catch eX As Exception
            ' Errors are logged and swallowed so that a failed pass does not end the loop in Run.
            Call LogEvent.AddEventLog(Me, "Executer:" & eX.Message, "SolveZo Scanner", EventLogEntryType.Error, 0)
        End Try
    End Sub

    Public Function IsActive() As Boolean
        If _thrSyncUser IsNot Nothing Then
            Return _thrSyncUser.IsAlive
        End If
        Return False
    End Function

    Public Sub StopService()
        Try
            If _thrSyncUser IsNot Nothing Then
                If _thrSyncUser.IsAlive Then
                    _thrSyncUser.Abort()
                End If
            End If
        Catch
        Finally
            ' The field is cleared whether or not Abort succeeds, so IsActive returns False
            ' afterwards.
            _thrSyncUser = Nothing
        End Try
    End Sub
End Class
