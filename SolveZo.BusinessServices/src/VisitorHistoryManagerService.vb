''' <summary>
''' Runs the GDPR visitor-history job on a low-priority background thread. Start stores the mode and
''' settings and launches Run, which calls Executer once and, when runAlways is set, repeats it
''' every _importInterval hours; nothing here changes that field, so each wait stays 6 × 3,600,000 =
''' 21,600,000 ms. Each pass builds a new VisitorHistoryManager and runs its job only when
''' HasSettings finds a rule that deletes data. Exceptions from a pass are logged as Information
''' under "SolveZo History" and the loop continues. IsActive reports whether the thread is alive,
''' and StopService aborts it, ignores abort errors and clears the reference.
''' </summary>
Public Class VisitorHistoryManagerService

    Private _thrSyncUser As Threading.Thread = Nothing
    Private _visitorHistoryManager As VisitorHistoryManager = Nothing
    Private _importInterval As Integer = 6 ' hours, where 6 is dafault
    Private _runAlways As Boolean = True
    Private _mGDPRSettings As SolveZo.BusinessObjects.GDPRSettings = Nothing

    Public Sub New()
    End Sub

    Public Sub Start(ByVal runAlways As Boolean, ByVal mGDPRSettings As SolveZo.BusinessObjects.GDPRSettings)
        _runAlways = runAlways
        _mGDPRSettings = mGDPRSettings
        _thrSyncUser = New Threading.Thread(AddressOf Run)
        _thrSyncUser.Priority = Threading.ThreadPriority.Lowest
        _thrSyncUser.IsBackground = True
        _thrSyncUser.Start()
    End Sub

    Private Sub Run()
        Dim _isRunning As Boolean = True
        Do While _isRunning
            Executer()
            If _runAlways Then
                Threading.Thread.Sleep(_importInterval * 3600000)
            Else
                _isRunning = False
            End If
        Loop
    End Sub

    Private Sub Executer()
        Try
            _visitorHistoryManager = New VisitorHistoryManager(_runAlways, _mGDPRSettings)
            If _visitorHistoryManager.HasSettings Then
                _visitorHistoryManager.StartJob()
                _visitorHistoryManager = Nothing
            End If
        Catch ex As Exception
            Alnovik.BusinessServices.LogEvent.AddEventLog(Me, String.Concat("Executer:", ex.Message), "SolveZo History", EventLogEntryType.Information, 0)
        End Try
    End Sub

    Public Function IsActive() As Boolean
        If Not _thrSyncUser Is Nothing Then
            Return _thrSyncUser.IsAlive
        Else
            Return False
        End If
    End Function

    Public Sub StopService()
        Try
            Try
                If Not _thrSyncUser Is Nothing Then
                    If _thrSyncUser.IsAlive Then
                        _thrSyncUser.Abort()
                    End If
                End If
            Catch ex As Exception
            End Try
        Finally
            _thrSyncUser = Nothing
        End Try
    End Sub
End Class
