Imports WeOnlyDo.Client

Imports Alnovik.BusinessServices
Imports RestSharp


''' <summary>
''' Logs into a wireless controller command line over Telnet, sends one configured command, and
''' confirms each step by the prompt that follows. Incoming text is collected by the data event into
''' _lastReceivedData, which WaitFor polls.
''' </summary>
Public Class RouterCiscoWLCTelnet
    Inherits Router

    ''' <summary>
    ''' Declared WithEvents so the Handles clauses bind. Assigning a new instance in GetResponse
    ''' attaches the handlers to that instance.
    ''' </summary>
    Private WithEvents wodTelnet As WeOnlyDo.Client.SSH
    Private Const _id As String = "_ciscowlctelnet203f2562df2b94a0f8961500a9f057a26"
    ''' <summary>
    ''' Shared between the data event and the polling loop. GetResponse clears it before each send,
    ''' so WaitFor only sees the reply to the latest input.
    ''' </summary>
    Private _lastReceivedData As String = String.Empty

    Public Overrides ReadOnly Property Name As String
        Get
            Return "Cisco WLC - Telnet "
        End Get
    End Property

    Public Overrides ReadOnly Property ID As String
        Get
            Return _id
        End Get
    End Property

    Private Sub wodSSH2_FingerPrintEvent(ByVal Sender As Object, ByVal Args As SSH.FingerPrintArgs) Handles wodTelnet.FingerPrintEvent
        'Auto accept of fingerprint

        ' Note you should not do this in a live production
        ' environment.  In your app this is where you
        ' should compare with a known fingerprint or allow 
        ' the user to check the fingerprint here.

        Args.Accept = True
    End Sub
    Private Sub wodSSH2_DataReceivedEvent(ByVal Sender As Object, ByVal Args As SSH.DataReceivedArgs) Handles wodTelnet.DataReceivedEvent
        LogEvent.AddEventLog(Me, "RECEIVED: " & Args.BytesCount & " bytes" & vbCrLf, "SolveZo", EventLogEntryType.Information, 0)
        ' Reads exactly the byte count announced by the event and appends it with a line break, so
        ' the buffer accumulates until it is cleared.
        _lastReceivedData &= wodTelnet.Receive(Args.BytesCount) & vbCrLf
        LogEvent.AddEventLog(Me, _lastReceivedData, "SolveZo", EventLogEntryType.Information, 0)
    End Sub

    ''' <summary>
    ''' Computes the lifetime as the seconds from now until ValidToTime; for example, two hours
    ''' ahead gives "7200" and past times give negative numbers. With ForceManualLogOut and no
    ''' ValidToTime, the value is an empty string. The other branch reads ValidToTime.Value directly
    ''' and therefore needs a value.
    ''' </summary>
    Private Function ApplyVariables(ByVal vo As VisitOccasion, ByVal gs As SolveZoGlobalSettings, _
                                    ByVal newWIFIUserName As String, ByVal newWIFIPassword As String, ByVal value As String) As String
        Dim newTimOutsec As String = String.Empty

        If gs.ForceManualLogOut Then

            If vo.ValidToTime IsNot Nothing Then
                newTimOutsec = DateDiff(DateInterval.Second, Date.Now, vo.ValidToTime.Value).ToString
            End If
        Else
            newTimOutsec = DateDiff(DateInterval.Second, Date.Now, vo.ValidToTime.Value).ToString

        End If

        ' The add command uses the freshly generated credentials, while the update and logout
        ' commands refer to the visit's existing WIFI user name.
        value = value.Replace("#NewWIFIUserName#", newWIFIUserName)
        value = value.Replace("#NewWIFIPassWord#", newWIFIPassword)
        value = value.Replace("#WIFIUserName#", vo.WifiUserName)
        value = value.Replace("#WIFIPassWord#", vo.WifiPassword)
        value = value.Replace("#SessionTimeout#", newTimOutsec)

        Return value
    End Function

    ''' <summary>
    ''' Polls the buffer until it contains dataValue or more than timeout seconds have passed. It
    ''' never throws, so callers check the buffer themselves afterwards. DoEvents processes queued
    ''' window messages while waiting, so the thread is not frozen during the loop.
    ''' </summary>
    Private Sub WaitFor(ByVal dataValue As String, Optional ByVal timeout As Long = 3)
        Dim start As Date = Date.Now
        Dim bContinue As Boolean = True
        While (bContinue)
            If _lastReceivedData.Contains(dataValue) Then
                bContinue = False
            Else
                Dim elapsedSeconds As Long = DateDiff(DateInterval.Second, start, Date.Now)
                If elapsedSeconds > timeout Then
                    bContinue = False
                Else
                    Application.DoEvents()
                End If
            End If
        End While

    End Sub

    Public Overrides Function GetResponse(ByVal vo As VisitOccasion, ByVal globalSettings As SolveZoGlobalSettings, ByVal type As RequestCommandType) As RouterResponse
        Dim response As New RouterResponse

        ' The template is split on #NEWLINE#, but only the first row is sent to the controller.
        Dim rows As String() = Me.RequestCommand(type).Split(New String() {"#NEWLINE#"}, StringSplitOptions.None)

        Dim newWIFIUserName As String = RouterHandler.CreateRandomCharter(Connection.GeneratedUserNameLength)
        Threading.Thread.Sleep(50)
        Dim newWIFIPassword As String = RouterHandler.CreateRandomCharter(Connection.GeneratedUserNameLength)
        Try

            LogEvent.AddEventLog(Me, "Make a Cisco WLC Telnet connection with: " & Connection.IPAdress, "SolveZo", EventLogEntryType.Information, 0)
            wodTelnet = New SSH

            wodTelnet.Encryption = SSH.EncryptionMethods.AUTO
            wodTelnet.Protocol = SSH.SupportedProtocols.Telnet
            wodTelnet.LicenseKey = "YOUR-WODSSH-LICENSE-KEY"

            ' Cleared before Connect so the login banner with the user prompt is captured.
            _lastReceivedData = String.Empty
            wodTelnet.Connect(Connection.IPAdress, Connection.Port)
            wodTelnet.DataReady = 0
            LogEvent.AddEventLog(Me, "Cisco WLC Telnet : Connected", "SolveZo", EventLogEntryType.Information, 0)
            Dim wifiCommand As String = String.Empty

            If rows.Length > 0 Then
                wifiCommand = ApplyVariables(vo, globalSettings, newWIFIUserName, newWIFIPassword, rows(0).Trim())
            End If

            If wifiCommand.Trim() <> String.Empty Then

                ' The device dialog must be followed in this order: user prompt, password prompt,
                ' controller prompt, then the command. The prompt reappearing after the command
                ' confirms it. Each step throws if its expected text is missing, then clears the
                ' buffer before sending input terminated by a carriage return.
                WaitFor("User", 3)
                If Not _lastReceivedData.Contains("User") Then Throw New Exception("Cisco WLC Telnet: no user prompt received")
                wodTelnet.DataReady = 0
                _lastReceivedData = String.Empty
                wodTelnet.Send(Connection.UserName & vbCr)
                LogEvent.AddEventLog(Me, "Send Command: User " & Connection.UserName, "SolveZo", EventLogEntryType.Information, 0)
                WaitFor("Password", 3)
                If Not _lastReceivedData.Contains("Password") Then Throw New Exception("Cisco WLC Telnet: no password prompt received")
                wodTelnet.DataReady = 0
                _lastReceivedData = String.Empty
                wodTelnet.Send(Connection.PassWord & vbCr)
                LogEvent.AddEventLog(Me, "Send Command: Password ********", "SolveZo", EventLogEntryType.Information, 0)
                WaitFor("(Cisco Controller) >", 3)
                If Not _lastReceivedData.Contains("(Cisco Controller) >") Then Throw New Exception("Cisco WLC Telnet: login failed")
                wodTelnet.DataReady = 0
                _lastReceivedData = String.Empty
                wodTelnet.Send(wifiCommand & vbCr)
                LogEvent.AddEventLog(Me, "Send Command: Command : " & wifiCommand, "SolveZo", EventLogEntryType.Information, 0)
                WaitFor("(Cisco Controller) >", 3)
                If Not _lastReceivedData.Contains("(Cisco Controller) >") Then Throw New Exception("Cisco WLC Telnet: command not confirmed")
                ' The Finally block disconnects again, wrapping the call in a Try so a repeated
                ' disconnect cannot raise an error.
                wodTelnet.Disconnect()
                LogEvent.AddEventLog(Me, "Disconnect :", "SolveZo", EventLogEntryType.Information, 0)
            Else
                Throw New Exception("Cisco WLC Telnet: empty command")
            End If
        Catch ex As Exception

            ' Every failure, including a missing prompt or an empty command, is returned as
            ' IsSuccess False with the outer and inner messages. The Finally block still runs on
            ' this Return.
            Dim errorMessage As String = "Cisco WLC Telnet WIFI ERROR: " & ex.Message

            LogEvent.AddEventLog(Me, errorMessage, "SolveZo", EventLogEntryType.Error, 0)

            Dim errorMessageInner As String = String.Empty
            If ex.InnerException IsNot Nothing Then
                errorMessageInner = "Cisco WLC Telnet WIFI INNER ERROR: " & ex.InnerException.Message
                LogEvent.AddEventLog(Me, errorMessageInner, "SolveZo", EventLogEntryType.Error, 0)

            End If

            response.ErrorMessage = errorMessage & errorMessageInner
            response.IsSuccess = False
            Return response
        Finally
            ' Runs on both success and failure; the instance is disposed only when it implements
            ' IDisposable.
            If wodTelnet IsNot Nothing Then
                Try
                    wodTelnet.Disconnect()
                Catch
                End Try
                Dim disposable As IDisposable = TryCast(wodTelnet, IDisposable)
                If disposable IsNot Nothing Then disposable.Dispose()
            End If
        End Try

        ' Credentials are recorded only after the session has closed and no step threw.
        ApplyCredentials(response, type, vo, newWIFIUserName, newWIFIPassword, String.Empty)

        response.IsSuccess = True

        Return response
    End Function


    Public Overrides Function IsRequestCommandView() As Boolean
        Return True
    End Function

    Public Overrides Function DefaultTextRequestCommand() As String
        ' #NewWIFIUserName# and #NewWIFIPassWord# come from the random values, and
        ' #SessionTimeout# is the second count from ApplyVariables.
        Return ("config netuser add #NewWIFIUserName#  #NewWIFIPassWord# wlan 0 userType guest lifetime #SessionTimeout#")
    End Function

    Public Overrides Function DefaultTextRequestCommandUpdate() As String
        Return ("config netuser lifetime #WIFIUserName# #SessionTimeout#")
    End Function

    Public Overrides Function DefaultTextRequestCommandLogout() As String
        Return ("config netuser delete #WIFIUserName#")
    End Function
End Class
