' Runs a polling loop on a background thread while _run is true. Each pass reloads the global
' settings. On the PC named in SyncPcName, with an active cloud company, it calls Update and then
' Commit on a CloudManager, then marks the sync finished. NeedToSync and SyncFinish run
' business-service objects that decide and record whether a sync is pending. StartMe must set the
' settings before the loop reads them, and StopMe ends the loop by clearing the flag and aborting
' the thread.
Imports SolveZo.BusinessObjects
Imports Alnovik.BusinessServices
Imports System.Threading
Imports Alnovik.ApplicationFramework

Public Class CloudSynchronization
    Dim _cloudSynchronizationThread As Thread = Nothing
    Dim _globalSetting As SolveZoGlobalSettings
    ''' <summary>
    ''' Pause between passes in milliseconds, so 10 seconds.
    ''' </summary>
    Dim _interval As Integer = 10000
    ''' <summary>
    ''' Read only at the top of each pass, so clearing it alone lets the current pass finish first.
    ''' </summary>
    Dim _run As Boolean = True
    Dim _appname As String = ""

    Public Sub StartMe(ByVal globalSetting As SolveZoGlobalSettings, ByVal appname As String)
        _globalSetting = globalSetting
        _run = True
        _appname = appname
        Try
            _cloudSynchronizationThread = New Thread(AddressOf CloudSync)
            _cloudSynchronizationThread.IsBackground = True
            _cloudSynchronizationThread.Start()
        Catch ex As Exception
            AddEventLog(Me, "CloudSynchronization:StartMe:" & ex.Message, "SolveZo", EventLogEntryType.Information, 0)
        End Try
    End Sub

    Public Sub StopMe()
        _run = False
        Try
            If Not _cloudSynchronizationThread Is Nothing Then
                If _cloudSynchronizationThread.IsAlive Then
                    _cloudSynchronizationThread.Abort()
                End If
            End If
        Catch ex As Exception
            AddEventLog(Me, "CloudSynchronization:StopMe:" & ex.Message, "SolveZo", EventLogEntryType.Information, 0)
        End Try
    End Sub

    Private Sub CloudSync()
        While _run
            Try
                ' With no cloud company (ID 0) or cloud deactivated, the designated PC still
                ' confirms any pending sync. The pass then waits an extra minute before reloading
                ' settings.
                If _globalSetting IsNot Nothing AndAlso (_globalSetting.CloudCompanySettings.ID = 0 OrElse Not _globalSetting.CloudCompanySettings.ActiveCloudNSMS) Then
                    If _globalSetting.SyncPcName = My.Computer.Name Then
                        ' Confirm the syncronization if cloud if deactivated
                        If NeedToSync() Then
                            SyncFinish()
                        End If
                    End If
                    System.Threading.Thread.Sleep(60000)
                End If

                SettingsManager.LoadGlobalSettings(_globalSetting)

                ' All conditions must hold: this PC is the sync PC, company ID is positive, cloud
                ' is active, and a sync is pending. For appname "scanner" the manager or visitor
                ' app must also not be running, so a scanner with SolveZo.Manager.App open skips
                ' the sync.
                If _globalSetting.SyncPcName = My.Computer.Name AndAlso (_appname <> "scanner" OrElse (_appname = "scanner" AndAlso Not IsProcessRunning())) AndAlso _globalSetting.CloudCompanySettings.ID > 0 AndAlso _globalSetting.CloudCompanySettings.ActiveCloudNSMS AndAlso NeedToSync() Then
                    Dim cloudManager As CloudManager = New CloudManager(_globalSetting.CloudCompanySettings)

                    Dim response As ResponseModel = New ResponseModel

                    response = cloudManager.Update(_globalSetting)

                    ' Commit runs only when Update reports no error. SyncFinish still runs after
                    ' an error, so a failed update is also marked finished.
                    If Not response.ResponseType = ResponseTypes.Error Then
                        cloudManager.Commit(_globalSetting)
                    End If

                    SyncFinish()

                End If

                System.Threading.Thread.Sleep(_interval)
            Catch ex As Exception When Not TypeOf ex Is System.Threading.ThreadAbortException
                System.Threading.Thread.Sleep(60000)
                AddEventLog(Me, "CloudSync:CloudSynchronization:" & ex.Message, "SolveZo", EventLogEntryType.Information, 0)
            End Try
        End While
    End Sub

    Public Function NeedToSync() As Boolean
        ' A new business-service object is built on each call, and its Result is read after
        ' Execute.
        Dim sync As New BsAsyncNeedToSync
        sync.Execute()
        Return sync.Result
    End Function

    Public Sub SyncFinish()
        Dim sync As New BsAsyncSyncFinish
        sync.Execute()
    End Sub

    Public Function IsProcessRunning() As Boolean
        Dim allProcesses As Process() = Process.GetProcesses
        For Each p As Process In allProcesses
            ' Prefix match on process names, so any process whose name starts with either string
            ' counts.
            If p.ProcessName.StartsWith("SolveZo.Manager.App") OrElse p.ProcessName.StartsWith("SolveZo.Visitor.App") Then
                Return True
            End If
        Next
        Return False
    End Function


End Class
