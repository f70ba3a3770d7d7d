' Runs the SQL host import on a low-priority background thread, either once or repeatedly with a
' pause of the import interval in hours between passes. Each pass builds a fresh
' ImportHostSqlManager, so the stored schedule is reloaded and the manager decides whether an
' import is due.
Imports SolveZo.BusinessObjects

Public Class ImportHostSqlMangerService

    Private _thrSyncUser As Threading.Thread = Nothing
    Private _sqlManager As ImportHostSqlManager = Nothing
    Private _importInterval As Integer = 6
    Private _runAlways As Boolean = True
    Private _globalSettings As SolveZoGlobalSettings = Nothing

    Public Sub New()

    End Sub

    Public Sub Start(ByVal runAlways As Boolean, ByVal globalSetting As SolveZoGlobalSettings)
        _runAlways = runAlways
        _globalSettings = globalSetting
        _thrSyncUser = New System.Threading.Thread(AddressOf Run)
        _thrSyncUser.Priority = Threading.ThreadPriority.Lowest
        _thrSyncUser.IsBackground = True
        _thrSyncUser.Start()
    End Sub

    Private Sub Run()
        Dim run As Boolean = True
        While run
            Executer()
            If _runAlways Then
                ' The interval is in hours: 6 gives 6 × 3,600,000 = 21,600,000 ms between passes.
                System.Threading.Thread.Sleep(_importInterval * 3600000)
            Else
                run = False
            End If
        End While
    End Sub

    Private Sub Executer()
        Try
            _sqlManager = New ImportHostSqlManager(_runAlways, _globalSettings)
            _importInterval = _sqlManager.ImportInterval
            ' The import runs only when server and database names are set; exceptions are logged,
            ' and the loop continues.
            If _sqlManager.HasSettings Then
                _sqlManager.StartImport()
                _sqlManager = Nothing
            End If
        Catch ex As Exception
            Alnovik.BusinessServices.LogEvent.AddEventLog(Me, "Executer:" & ex.Message, "SolveZo Scanner", EventLogEntryType.Information, 0)
        End Try
    End Sub

    Public Function IsActive() As Boolean
        If (Not _thrSyncUser Is Nothing) Then
            Return _thrSyncUser.IsAlive
        Else
            Return False
        End If
    End Function

    Public Sub StopService()
        Try
            If (Not _thrSyncUser Is Nothing) AndAlso _thrSyncUser.IsAlive Then
                ' Abort ends the loop even during its long sleep.
                _thrSyncUser.Abort()
            End If
        Catch ex As Exception

        Finally
            _thrSyncUser = Nothing
        End Try
    End Sub

End Class
