Imports System.IO
Imports System.Net

''' <summary>
''' Door opener through IP relays (web relay boxes): each relay is opened by an HTTP request
''' to its state page, http://IP[:Port]/state.xml?relayState=N (2 pulses the relay).
''' </summary>
Public Class SolveZoDoorOpenerWEB
    Public IsEnable As Boolean = False
    Public IP As String = String.Empty
    Public Port As String = String.Empty
    Public DoorChoicesWEB As DoorChoiceWEB = DoorChoiceWEB.CheckInButtonOnly
    Public RelayIpList As New List(Of RelayIp)

    Public Enum DoorChoiceWEB
        CheckInButtonOnly = 0
        CheckOutButtonOnly = 1
        CheckInCheckOutButton = 2
        Open_Door_Only = 3
        Open_Door_RegisterVisit = 4
    End Enum

    ''' <summary>
    ''' One relay box; HostFilterList picks the hosts whose visits open it.
    ''' </summary>
    Public Class RelayIp
        Public Relayname As String = String.Empty
        Public IP As String = String.Empty
        Public Port As Integer = 0
        Public HostFilterList As New List(Of FilterCondition)

        Public Overrides Function ToString() As String
            Return Relayname
        End Function
    End Class

    ''' <summary>
    ''' True when the relay answers its state page.
    ''' </summary>
    Public Function getWebrelayListState(ByVal relay As RelayIp) As Boolean
        Try
            SendRequest(relay, String.Empty)
            Return True
        Catch ex As Exception
            LogEvent.AddEventLog(Me, "getWebrelayListState:" & ex.Message, "SolveZo", EventLogEntryType.Error, 0)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Sets the relay to the given state ("0" off, "1" on, "2" pulse).
    ''' </summary>
    Public Sub sendRequestToOpenDoorList(ByVal relayState As String, ByVal relay As RelayIp)
        Try
            SendRequest(relay, "?relayState=" & relayState)
        Catch ex As Exception
            LogEvent.AddEventLog(Me, "sendRequestToOpenDoorList:" & ex.Message, "SolveZo", EventLogEntryType.Error, 0)
        End Try
    End Sub

    Private Shared Function SendRequest(ByVal relay As RelayIp, ByVal query As String) As String
        Dim url As String = "http://" & relay.IP & If(relay.Port > 0, ":" & relay.Port, String.Empty) & "/state.xml" & query
        Dim request As HttpWebRequest = DirectCast(WebRequest.Create(url), HttpWebRequest)
        request.Timeout = 5000
        Using response As WebResponse = request.GetResponse()
            Using reader As New StreamReader(response.GetResponseStream())
                Return reader.ReadToEnd()
            End Using
        End Using
    End Function
End Class
