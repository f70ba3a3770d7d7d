' Loads the global settings and then saves the cloud company settings once, on a background
' thread. StartMe stores the settings object in a field that CloudSync then reads on the worker
' thread. Any failure, whether starting the thread or syncing, is only written to the event log as
' an Information entry.
Imports SolveZo.BusinessObjects
Imports Alnovik.BusinessServices
Imports System.Threading

Public Class CloudCompanySynchronization
    Dim _cloudSynchronizationThread As Thread = Nothing
    Dim _globalSetting As SolveZoGlobalSettings

    Public Sub StartMe(ByVal globalSetting As SolveZoGlobalSettings)
        _globalSetting = globalSetting
        Try
            _cloudSynchronizationThread = New Thread(AddressOf CloudSync)
            ' Background thread, so a running sync does not keep the process alive at exit.
            _cloudSynchronizationThread.IsBackground = True
            _cloudSynchronizationThread.Start()
        Catch ex As Exception
            AddEventLog(Me, "CloudCompanySynchronization:StartMe:" & ex.Message, "SolveZo", EventLogEntryType.Information, 0)
        End Try
    End Sub


    Private Sub CloudSync()
        Try
            ' Reloads into the same object before saving, so the saved company settings match the
            ' stored values rather than the ones passed in.
            SettingsManager.LoadGlobalSettings(_globalSetting)

            CloudManager.SaveCompany(_globalSetting.CloudCompanySettings)

        Catch ex As Exception
            AddEventLog(Me, "CloudSync:CloudCompanySynchronization:" & ex.Message, "SolveZo", EventLogEntryType.Information, 0)
        End Try
    End Sub

End Class
