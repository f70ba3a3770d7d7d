Imports WeOnlyDo.Client
Imports Alnovik.BusinessServices
Public Class RouterSSH
    Inherits Router
	Const _id = "_ssh823grtwe439obxkt3424"

    ''' <summary>
    ''' Reassigned at each GetResponse call. WithEvents rebinds the Handles clause below to each new
    ''' SSH object.
    ''' </summary>
    WithEvents wodSSH1 As WeOnlyDo.Client.SSH
    Public Overrides ReadOnly Property Name As String
        Get
            Return "SSH (HP MSM) "
        End Get
    End Property

    Public Overrides ReadOnly Property ID As String
        Get
            Return _id
        End Get
    End Property

	''' <summary>
	''' Accepts whatever host key fingerprint the server presents, so the connection needs no stored
	''' key.
	''' </summary>
	Private Sub ssh1_FingerPrintEvent(Sender As Object, Args As WeOnlyDo.Client.SSH.FingerPrintArgs) Handles wodSSH1.FingerPrintEvent
		Args.Accept = True
	End Sub
    ''' <summary>
    ''' New credentials and the visit's existing WiFi credentials have separate tokens, so one
    ''' template can create, change or remove accounts. The timeout is in whole minutes from now,
    ''' and all replacements are case-sensitive.
    ''' </summary>
    Private Function ApplyVariables(vo As VisitOccasion, gs As SolveZoGlobalSettings, newWIFIUserName As String, newWIFIPassword As String, value As String) As String
        Dim timeout As String = String.Empty
        If gs.ForceManualLogOut Then
            If vo.ValidToTime IsNot Nothing Then
                timeout = DateDiff(DateInterval.Minute, Date.Now, vo.ValidToTime.Value).ToString
            End If
        Else
            timeout = DateDiff(DateInterval.Minute, Date.Now, vo.ValidToTime.Value).ToString
        End If

        value = value.Replace("#NewWIFIUserName#", newWIFIUserName)
        value = value.Replace("#NewWIFIPassWord#", newWIFIPassword)
        value = value.Replace("#WIFIUserName#", vo.WifiUserName)
        value = value.Replace("#WIFIPassWord#", vo.WifiPassword)
        value = value.Replace("#SessionTimeout#", timeout)
        Return value
    End Function


	Public Overrides Function GetResponse(vo As BusinessObjects.VisitOccasion, globalSettings As BusinessObjects.SolveZoGlobalSettings, type As BusinessObjects.RequestCommandType) As SolveZo.BusinessObjects.RouterResponse
		Dim response As New RouterResponse

		' Here "#NEWLINE#" separates commands and is not turned into a space as in the Telnet
		' router; each piece is sent as one line.
		Dim seperator() = New String() {"#NEWLINE#"} 'Execute seperator
		Dim requestCommands() As String = RequestCommand(type).Split(seperator, StringSplitOptions.None)
		Dim wifiNewUserName As String = RouterHandler.CreateRandomCharter(Connection.GeneratedUserNameLength)
		Dim wifiNewPassword As String = RouterHandler.CreateRandomCharter(Connection.GeneratedUserNameLength)
		Dim logStr As String = String.Empty
		Try
			LogEvent.AddEventLog(Me, "Make a SSH connection with: " & Connection.IPAdress, "SolveZo")
			wodSSH1 = New WeOnlyDo.Client.SSH
			wodSSH1.Hostname = Connection.IPAdress
			wodSSH1.Login = Connection.UserName
			wodSSH1.Password = Connection.PassWord
			' Blocking mode makes Connect, WaitFor and Execute return only when done, which the
			' sequential command loop relies on.
			wodSSH1.Blocking = True
			wodSSH1.Encryption = WeOnlyDo.Client.SSH.EncryptionMethods.Auto
			wodSSH1.Protocol = WeOnlyDo.Client.SSH.SupportedProtocols.SSH2
			wodSSH1.Port = 22
			wodSSH1.LicenseKey = "YOUR-LICENSE-KEY"
			wodSSH1.Connect()

            ' Waits for a shell prompt: a $, %, # or > followed by a space at the end of the
            ' output.
            wodSSH1.WaitFor("regex:[\$%#>] $")
            wodSSH1.DataReady = 0
            For Each requestCommand As String In requestCommands
                ' Each command is trimmed, filled in, sent with a line feed, and waited on until
                ' the prompt returns. Its output is appended with a timestamp to logStr, which is
                ' also included in any error message.
                logStr &= DateTime.Now.ToString & wodSSH1.Execute(ApplyVariables(vo, globalSettings, wifiNewUserName, wifiNewPassword, requestCommand.Trim) & vbLf, "regex:[\$%#>] $") & vbNewLine
                wodSSH1.DataReady = 0
            Next
			LogEvent.AddEventLog(Me, "SSH WIFI account log: " & logStr, "SolveZo")
            wodSSH1.Disconnect()
        Catch ex As Exception
            LogEvent.AddEventLog(Me, ex.Message, "SSH WIFI ERROR: " & logStr, EventLogEntryType.Error)
            Dim exMsg As String = String.Empty
            Try
                LogEvent.AddEventLog(Me, ex.InnerException.Message, "SSH WIFI INNER ERROR: ", EventLogEntryType.Error)
                exMsg = ex.InnerException.Message
            Catch exInnder As Exception

            End Try
            ' Disconnect errors are swallowed so they cannot replace the original exception in the
            ' response.
            Try
                If wodSSH1 IsNot Nothing Then wodSSH1.Disconnect()
            Catch exDisconnect As Exception

            End Try
            response.ErrorMessage = ex.Message & exMsg & " " & logStr
			response.IsSuccess = False
			Return response

		End Try
        ' Reached only when every command completed. The generated pair and the request type are
        ' handed to ApplyCredentials.
        ApplyCredentials(response, type, vo, wifiNewUserName, wifiNewPassword, String.Empty)
        response.IsSuccess = True
        Return response
    End Function
    Public Overrides Function IsRequestCommandView() As Boolean
        Return True
    End Function
	Public Overrides Function DefaultTextRequestCommand() As String
        ' Enters configuration mode, creates a user profile with the new name and password and an
        ' idle timeout, activates it and ends. The "vsc-name" value is fixed text, not a token.
        Return "enable#NEWLINE#config#NEWLINE#user profile ""#NewWIFIUserName#""#NEWLINE#password""#NewWIFIPassWord#""#NEWLINE#access-controlled virtual ap ""vsc-name""#NEWLINE#idle timeout ""#SessionTimeout#""#NEWLINE#active#NEWLINE#end"
    End Function

End Class
