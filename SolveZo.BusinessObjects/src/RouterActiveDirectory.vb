' Gives each visitor a real Active Directory account rather than calling a router. GetResponse
' generates a letter username and a numeric password with the lengths set in Connection. It passes
' them to ADHandler.CreateAdAccount, using the connection's user name and password to bind. Any
' exception becomes a failed RouterResponse carrying the messages.
Imports Alnovik.BusinessServices

Public Class RouterActiveDirectory
    Inherits Router
    Private Const _id As String = "_activedirectory895u34904u23443"

    Public Overrides ReadOnly Property Name() As String
        Get
            Return "Active Directory - LDAP"
        End Get
    End Property

    Public Overrides ReadOnly Property ID() As String
        Get
            Return _id
        End Get
    End Property

    Public Overrides Function GetResponse(visitor As VisitOccasion, globalSettings As SolveZoGlobalSettings, type As RequestCommandType) As RouterResponse
        Dim response As New RouterResponse()
        Try
            ' Connection must already be loaded; if it is Nothing, the resulting exception lands
            ' in the Catch and yields a failed response.
            Dim username As String = RouterHandler.CreateRandomCharter(Connection.GeneratedUserNameLength)
            Dim password As String = RouterHandler.CreateRandomNumeric(Connection.GeneratedPasswordLength)
            Dim handler As New ADHandler()
            ' IPAdress holds the LDAP container path here, in the form DefaultConnectionSyntax
            ' shows, not an IP address.
            handler.CreateAdAccount(username, password, visitor, Connection.UserName.Trim(), Connection.PassWord.Trim(), Connection.IPAdress.Trim())
            response.Password = password
            response.UserName = username
            response.IsSuccess = True
            ' ValidToTime.Value throws when the visit has no valid-to time, sending control to the
            ' Catch.
            response.SuccessMessage = "\nUserid: " + username + "\nPassword:" + password + "\nAccount expires:" + visitor.ValidToTime.Value.ToShortDateString().ToString()
            LogEvent.AddEventLog(Me, "RouterActiveDirectory:GetResponse:Success: Userid: " + username, "SolveZo", EventLogEntryType.Information, 0)
        Catch ex As Exception
            LogEvent.AddEventLog(Me, "Error :" + ex.Message, "SolveZo", EventLogEntryType.Information, 0)
            Dim exinner As String = String.Empty
            Try
                ' With no inner exception this line throws; the empty Catch swallows that, so
                ' exinner stays empty.
                LogEvent.AddEventLog(Me, "Error innerException :" + ex.InnerException.Message, "SolveZo", EventLogEntryType.Information, 0)
                exinner = ex.InnerException.Message
            Catch
            End Try

            response.ErrorMessage = ex.Message + exinner
            response.IsSuccess = False
        End Try
        Return response

    End Function

    ''' <summary>
    ''' Turns on the test dialog, which runs TestConnection and so creates a real account.
    ''' </summary>
    Public Overrides Function IsTestConnectionView() As Boolean
        Return True
    End Function

    Public Overrides Function DefaultConnectionSyntax() As String
        Return "LDAP://cn=Users,DC=xx,DC=xx,DC=xx"
    End Function

End Class
