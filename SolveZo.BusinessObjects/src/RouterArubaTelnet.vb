Imports WeOnlyDo.Client
Imports Alnovik.BusinessServices
Imports System.net.sockets
Public Class RouterArubaTelnet
	Inherits Router
	Const _id = "_arubatelnetos823grtwe439obxkt2254"
	Public Overrides ReadOnly Property Name As String
		Get
			Return "ArubaOS - Telnet"
		End Get
	End Property

	Public Overrides ReadOnly Property ID As String
		Get
			Return _id
		End Get
	End Property
	''' <summary>
	''' Replaces only three tokens. The username token is spelled #Username#, unlike the #UserName#
	''' token of the HTTP variant, and Replace is case-sensitive, so templates are not
	''' interchangeable between the two routers. The timeout is in whole minutes from the current
	''' moment: now 10:00 with ValidToTime 18:00 gives "480".
	''' </summary>
	Private Function ApplyVariables(vo As VisitOccasion, gs As SolveZoGlobalSettings, username As String, password As String, value As String) As String
		Dim timeout As String = String.Empty
		If gs.ForceManualLogOut Then
			If vo.ValidToTime IsNot Nothing Then
				timeout = DateDiff(DateInterval.Minute, Date.Now, vo.ValidToTime.Value).ToString
			End If
		Else
			timeout = DateDiff(DateInterval.Minute, Date.Now, vo.ValidToTime.Value).ToString
		End If
		value = value.Replace("#Username#", username)
		value = value.Replace("#Password#", password)
		value = value.Replace("#SessionTimeout#", timeout)

		Return value
	End Function
    ''' <summary>
    ''' Opens one telnet session, logs in with the connection's admin credentials, writes each
    ''' command as a line and reads one reply after each. Success requires a connected session and
    ''' no exception while writing or reading.
    ''' </summary>
    Public Overrides Function GetResponse(visitor As BusinessObjects.VisitOccasion, globalSettings As BusinessObjects.SolveZoGlobalSettings, type As BusinessObjects.RequestCommandType) As SolveZo.BusinessObjects.RouterResponse
        Dim response As New RouterResponse
        Dim tc As TelnetConnection
        Dim username = RouterHandler.CreateRandomCharter(Connection.GeneratedUserNameLength)
        Dim password = RouterHandler.CreateRandomNumeric(Connection.GeneratedPasswordLength)
        ' A logout works on the visitor's existing WiFi account instead of a newly generated one,
        ' and those same credentials are returned on success.
        If type = SolveZo.BusinessObjects.RequestCommandType.Logout Then
            username = visitor.WifiUserName
            password = visitor.WifiPassword
        End If
        Dim _url As String = Connection.IPAdress
        ' "#NEWLINE#" becomes a space, and commands are split at "#nextcommand#". The default
        ' template yields two commands: the guest-add line and "exit".
        Dim commands() As String = RequestCommand(type).Replace("#NEWLINE#", " ").Split(New String() {"#nextcommand#"}, StringSplitOptions.None)
        Dim counter = 0
        Try
            LogEvent.AddEventLog(Me, "Make a telnet connection with: " & Connection.IPAdress & " and port:" & Connection.Port, "SolveZo")
            tc = New TelnetConnection(Connection.IPAdress, Connection.Port)
            If tc.IsConnected Then
                LogEvent.AddEventLog(Me, "Successed telnet connection", "SolveZo")
                LogEvent.AddEventLog(Me, "Try to login", "SolveZo")
                tc.Login(Connection.UserName, Connection.PassWord, 100)
            End If
		Catch ex As Exception
			LogEvent.AddEventLog(Me, ex.Message, "SolveZo", EventLogEntryType.Error)
			Dim exMsg As String = String.Empty
			Try
				LogEvent.AddEventLog(Me, ex.InnerException.Message, "SolveZo", EventLogEntryType.FailureAudit)
				exMsg = ex.InnerException.Message
			Catch exInnder As Exception

			End Try
			' tc is still Nothing when the TelnetConnection constructor itself threw.
			If tc IsNot Nothing Then tc.Close()
			response.ErrorMessage = ex.Message & exMsg
			response.IsSuccess = False
			Return response

		End Try
        ' Reached only without an exception. When the connection was not established, the login
        ' step was skipped and this branch reports failure.
        If tc.IsConnected Then
            Try
                For Each _command In commands
                    counter = counter + 1
                    LogEvent.AddEventLog(Me, "Command " & counter & " has been Executing", "SolveZo")
                    Dim postData As String = ApplyVariables(visitor, globalSettings, username, password, _command)
                    LogEvent.AddEventLog(Me, "Apply variables for command " & counter, "SolveZo")
                    LogEvent.AddEventLog(Me, "Write variables", "SolveZo")
                    tc.WriteLine(postData)
                    LogEvent.AddEventLog(Me, "Successed write variables", "SolveZo")
                    ' The reply is only logged, so an error printed by the controller does not
                    ' make the call fail.
                    LogEvent.AddEventLog(Me, "Read from Aruba controller:" & tc.Read().ToString, "SolveZo")
                Next
            Catch ex As Exception
                LogEvent.AddEventLog(Me, ex.Message, "SolveZo", EventLogEntryType.Error)
                Dim exMsg As String = String.Empty
                Try
                    LogEvent.AddEventLog(Me, ex.InnerException.Message, "SolveZo", EventLogEntryType.FailureAudit)
                    exMsg = ex.InnerException.Message
                Catch exInnder As Exception

                End Try
                response.ErrorMessage = ex.Message & exMsg
                response.IsSuccess = False
                Return response

            Finally
                ' Runs on both the success path and the early Return in the Catch, so the session
                ' is always closed once commands have started.
                tc.Close()
            End Try
            response.Password = password
            response.UserName = username
            response.IsSuccess = True
        Else
            tc.Close()
            response.ErrorMessage = "Telnet connection to " & Connection.IPAdress & " and port:" & Connection.Port & " failed"
            response.IsSuccess = False
        End If
        Return response
    End Function
	Public Overrides Function IsRequestCommandView() As Boolean
		Return True
	End Function
	Public Overrides Function DefaultTextRequestCommand() As String
		' Adds a local guest user whose expiry duration is the minute count from #SessionTimeout#,
		' then ends the session with exit.
		Return "local-userdb-guest add username #Username# password #Password# expiry duration #SessionTimeout##nextcommand#exit"
	End Function
End Class
