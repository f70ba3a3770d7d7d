' Runs the web API host import on a low-priority background thread. Start stores the mode and
' settings and launches Run, which calls Executer once and, when runAlways is set, repeats it
' after sleeping for the current import interval. Each pass builds a fresh ImportHostWebApiManager
' and starts the import only when that manager reports settings. IsActive and StopService inspect
' and abort the same thread.
#Region " Imports "
Imports SolveZo.BusinessObjects
#End Region

Public Class ImportHostWebApiManagerService

    Private _thrSyncUser As Threading.Thread = Nothing
    Private _WebManager As ImportHostWebApiManager = Nothing
    Private _importInterval As Integer = 6 ' hours, where 6 is dafault
    Private _runAlways As Boolean = True
    Private _globalSettings As SolveZoGlobalSettings = Nothing

    Public Sub New()
    End Sub

    Public Sub Start(ByVal runAlways As Boolean, ByVal globalSetting As SolveZoGlobalSettings)
        _runAlways = runAlways
        _globalSettings = globalSetting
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
                ' The interval is in hours: the default 6 gives 6 × 3,600,000 = 21,600,000 ms, and
                ' the value read in the latest pass is the one used.
                Threading.Thread.Sleep(_importInterval * 3600000)
            Else
                _isRunning = False
            End If
        Loop
    End Sub

    Private Sub Executer()
        Try
            _WebManager = New ImportHostWebApiManager(_runAlways, _globalSettings)
            ' This is read before the settings check, so a pass that finds no settings still
            ' updates the delay Run waits for.
            _importInterval = _WebManager.ImportInterval

            If _WebManager.HasSettings Then
                _WebManager.StartImport()
                _WebManager = Nothing
            End If
        Catch ex As Exception
            Alnovik.BusinessServices.LogEvent.AddEventLog(Me, String.Concat("Executer:", ex.Message), "SolveZo Scanner", EventLogEntryType.Error, 0)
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
