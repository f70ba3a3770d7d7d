Imports Alnovik.BusinessServices
Imports SolveZo.BusinessObjects

''' <summary>
''' Opens the door for a visit: runs the door program of the workstation, and pulses every web
''' relay whose host filter the visit's host passes.
''' </summary>
Public NotInheritable Class DoorHandler

    Private Sub New()
    End Sub

    Public Shared Sub DoorOpened(ByVal localSettings As SolveZoLocalSettings, ByVal vo As VisitOccasion, ByVal source As VisitOccasion.SourceType)
        If localSettings.DoorOpener.IsEnable AndAlso localSettings.DoorOpener.SourcePath <> String.Empty Then
            Try
                Process.Start(localSettings.DoorOpener.SourcePath)
            Catch ex As Exception
                LogEvent.AddEventLog("DoorHandler:DoorOpened", ex.Message, "SolveZo", EventLogEntryType.Error, 0)
            End Try
        End If
        If localSettings.DoorOpnerWEB.IsEnable Then
            Dim hosts As New Host.List
            hosts.Add(vo.Host)
            For Each relay As SolveZoDoorOpenerWEB.RelayIp In localSettings.DoorOpnerWEB.RelayIpList
                If relay.HostFilterList.Count = 0 OrElse SolveZo.BusinessServices.ImportHostListManager.GetFilterList(relay.HostFilterList, hosts).Count > 0 Then
                    localSettings.DoorOpnerWEB.sendRequestToOpenDoorList("2", relay)
                End If
            Next
        End If
    End Sub

End Class
