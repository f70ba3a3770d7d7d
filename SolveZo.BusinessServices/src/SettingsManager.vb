' Keeps cached global, local and GDPR settings current and runs the GDPR history cleanup. Each
' loader takes its settings ByRef. When the variable is Nothing, it loads the settings through a
' session; otherwise it runs a check service and reloads only when that service reports an update.
' Exceptions are caught, so on failure the caller's variable keeps its previous value or stays
' Nothing. RunGDPRService reads the GDPRActivated flag of settings such as those LoadGDPRSettings
' returns.
Imports SolveZo.BusinessObjects

Public Class SettingsManager

    Public Shared Sub LoadGlobalSettings(ByRef globalSettings As SolveZoGlobalSettings)

        Try
            ' Created before the branch but used only for the Get service; the update check runs
            ' through its own Execute.
            Dim session As New Alnovik.BusinessServices.ServiceSession
            ' Load setting if nothing is loaded
            If globalSettings Is Nothing Then
                Dim loadVLS_Service As New BsGlobalSettingsGet
                ' Result becomes the new global settings. A Nothing result leaves the caller with
                ' Nothing again, so the next call does a full load.
                session.ExecuteDataContextService(loadVLS_Service)
                globalSettings = loadVLS_Service.Result
            Else

                ' Reload if updated
                Dim loadIfUpdated As New BsGlobalSettingsCheckIfUpdated(globalSettings)
                loadIfUpdated.Execute()
                ' A fresh copy is loaded only when the check reports a change; otherwise the
                ' caller keeps the same instance.
                If loadIfUpdated.ResultUpdateNeeded Then
                    Dim loadVLS_Service As New BsGlobalSettingsGet
                    session.ExecuteDataContextService(loadVLS_Service)
                    globalSettings = loadVLS_Service.Result
                End If
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Same pattern as LoadGlobalSettings, for local settings; any exception is swallowed without
    ''' logging.
    ''' </summary>
    Public Shared Sub LoadLocalSettings(ByRef localSettings As SolveZoLocalSettings)

        Try
            Dim session As New Alnovik.BusinessServices.ServiceSession
            ' Load setting if nothing is loaded
            If localSettings Is Nothing Then
                Dim loadSolveZoSettings As New BsLocalSettingsGet
                session.ExecuteDataContextService(loadSolveZoSettings)
                localSettings = loadSolveZoSettings.Result
            Else

                ' Reload if updated
                Dim loadIfUpdated As New BsLocalSettingsCheckIfUpdated(localSettings)
                loadIfUpdated.Execute()
                If loadIfUpdated.ResultUpdateNeeded Then
                    Dim loadVLS_Service As New BsLocalSettingsGet
                    session.ExecuteDataContextService(loadVLS_Service)
                    localSettings = loadVLS_Service.Result
                End If
            End If
        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' mGDPRSettings is ByRef and follows the same rules as the other loaders, including
    ''' silently keeping the old value when a reload fails. A failed first load is logged.
    ''' </summary>
    Public Shared Sub LoadGDPRSettings(ByRef mGDPRSettings As GDPRSettings)

        Try
            Dim session As New Alnovik.BusinessServices.ServiceSession
            ' Load setting if nothing is loaded
            If mGDPRSettings Is Nothing Then
                Dim loadVLS_Service As New BsGDPRSettingsGet(Nothing)
                session.ExecuteDataContextService(loadVLS_Service)
                mGDPRSettings = loadVLS_Service.Result
            Else

                ' Reload if updated
                Dim loadIfUpdated As New BsGDPRSettingsCheckIfUpdated(mGDPRSettings)
                loadIfUpdated.Execute()
                If loadIfUpdated.ResultUpdateNeeded Then
                    Dim loadVLS_Service As New BsGDPRSettingsGet(Nothing)
                    session.ExecuteDataContextService(loadVLS_Service)
                    mGDPRSettings = loadVLS_Service.Result
                End If
            End If
        Catch ex As Exception
            If mGDPRSettings Is Nothing Then
                ' Logs an error event under SolveZo, with the exception message prefixed by the
                ' method path.
                Alnovik.BusinessServices.LogEvent.AddEventLog("SettingsManager", "SettingsManager:LoadGDPRSettings:" & ex.Message, "SolveZo", EventLogEntryType.Error, 0)
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Deletes visitor occasion history only when GDPR is activated in the given settings. The
    ''' settings must not be Nothing, because the flag is read with no Try around it.
    ''' </summary>
    Public Shared Sub RunGDPRService(ByVal mGDPRSettings As GDPRSettings)
        'Check if gdpr is activated then run service
        If mGDPRSettings.GDPRActivated Then

            Dim service As New BsOccasionVisitorHistoryDelete()
            Dim session As New Alnovik.BusinessServices.ServiceSession()
            ' Runs in a fresh session; exceptions from the delete propagate to the caller, unlike
            ' in the loaders.
            session.ExecuteDataContextService(service)

        End If
    End Sub

End Class
