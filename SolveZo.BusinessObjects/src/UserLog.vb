' Audit entry recording who did what, to which record and from which machine. The constructor
' stamps the current local time, the machine name and the machine's IPv4 addresses, so those
' values reflect where and when the object was created rather than when it is stored. Enums
' classify the kind of record touched and the action taken.
Imports System.Collections.Generic
Imports System.Net
Imports System.Net.Sockets
Imports System

Imports Alnovik.BusinessObjects

Public Class UserLog
    Inherits StatefulBusinessObject

    ''' <summary>
    ''' Values count up from 1, so User is 1 and CloudSetting is 12. UserDefineFieldSetting is
    ''' pinned at 14, leaving 13 unassigned, and the members after it run 15 to 22. Inserting a
    ''' member shifts every later implicit value.
    ''' </summary>
    Public Enum UserLogTypes As Long
        [User] = 1
        [Group]
        [Location]
        [Host] ' also sublocation
        [Visitor]
        [VisitOccasion]
        [Survey]
        SurveyQuestion
        StorageMethod
        LocalSetting
        GlobalSetting
        CloudSetting
        UserDefineFieldSetting = 14
        HostMessaging
        VisitorBadgeDesign
        EmergencyListSetting
        AlertMessaging
        VisitorScreenLayout
        VisitorScreenLanguages
        VisitorReminderMessaging
        ConfirmPrebookedVisitorSettings
    End Enum

    ''' <summary>
    ''' Actions are numbered 1 to 8 in declaration order: UserLogin 1, through Prebook 8.
    ''' </summary>
    Public Enum UserLogActions As Long
        [UserLogin] = 1
        View
        Create
        Update
        Delete
        SignIn
        SignOut
        Prebook
    End Enum

    Public LogDateTime As Date
    Public [User] As User
    Public SourceComputerIPAddress As String
    Public SourceComputerName As String
    Public TableName As String
    Public TableID As Long
    Public UserLogType As UserLogTypes
    Public LogAction As UserLogActions
    Public LogDescription As String

    ''' <summary>
    ''' User starts as an empty new User, and the caller is expected to replace it with the acting
    ''' user.
    ''' </summary>
    Public Sub New()
        LogDateTime = Date.Now
        [User] = New User
        SourceComputerIPAddress = GetIPAddress()
        SourceComputerName = My.Computer.Name
        TableName = String.Empty
        LogDescription = String.Empty
    End Sub

    '' http://support.microsoft.com/kb/281939
    '' http://support.microsoft.com/kb/954784
    ''http://www.codeproject.com/KB/vb/GetComputerInformation.aspx
    ''http://www.lightstreamer.com/technical/index-demo.htm
    ''http://www.numaradev.com/get-a-computer-mac-address-and-ip-address-in-vb-net/

    Public Shared Function GetIPAddress() As String
        '  http://www.ehow.com/how_7521454_vbscript-extract-ip-address.html
        '    http://www.daniweb.com/web-development/asp/threads/392201/get-the-computer-ipaddress-through-vbscript
        Try
            ' Any exception during lookup is caught, and an empty string is returned instead of an
            ' error.
            Dim strHostName As String
            ' Getting Ip address of local machine...
            ' First get the host name of local machine.
            strHostName = System.Net.Dns.GetHostName()
            'Then using host name, get the IP address list..
            Dim arrIP As System.Net.IPAddress() = System.Net.Dns.GetHostAddresses(strHostName)
            Dim strIP As String = String.Empty
            For Each ip As IPAddress In arrIP
                If ip.AddressFamily = Sockets.AddressFamily.InterNetwork Then
                    If strIP = String.Empty Then
                        strIP = ip.ToString()
                    Else
                        strIP = strIP & " - " & ip.ToString()
                    End If
                End If

            Next
            Return strIP
        Catch ex As Exception
            Return String.Empty
        End Try
    End Function

    ''' <summary>
    ''' A typed stateful list that holds UserLog entries.
    ''' </summary>
    Public Class List
        Inherits StatefulBusinessObjectList(Of UserLog)
        Public Sub New()
        End Sub
    End Class

End Class
