' Generates visitor credentials locally without contacting any device or directory. GetResponse
' creates a letter username and a numeric password using the lengths in Connection, and reports
' them with the visit's expiry date. It hides the connection fields and does not require a
' connection, yet it still reads Connection for those two lengths.
Imports Alnovik.BusinessServices

Public Class RouterLocal
    Inherits Router
    Private Const _id As String = "_local895u34904u23441"

    Public Overrides ReadOnly Property Name() As String
        Get
            Return "Local WIFI user"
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
            ' Connection supplies the lengths, so a Nothing Connection throws here and the Catch
            ' returns a failed response.
            Dim username As String = RouterHandler.CreateRandomCharter(Connection.GeneratedUserNameLength)
            Dim password As String = RouterHandler.CreateRandomNumeric(Connection.GeneratedPasswordLength)
            response.Password = password
            response.UserName = username
            response.IsSuccess = True
            ' ValidToTime.Value throws when the visit has no valid-to time, which turns this call
            ' into a failure response.
            response.SuccessMessage = "\nUserid: " + username + "\nPassword:" + password + "\nAccount expires:" + visitor.ValidToTime.Value.ToShortDateString().ToString()
            LogEvent.AddEventLog(Me, "RouterLocal:GetResponse:Success: Userid: " + username, "SolveZo", EventLogEntryType.Information, 0)
        Catch ex As Exception
            LogEvent.AddEventLog(Me, "Error :" + ex.Message, "SolveZo", EventLogEntryType.Information, 0)
            Dim exinner As String = String.Empty
            Try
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
    ''' Hides the address, user and password fields, since nothing is contacted.
    ''' </summary>
    Public Overrides Function IsConnectionView() As Boolean
        Return False
    End Function

    Public Overrides Function HasEditDialog() As Boolean
        Return True
    End Function

    ''' <summary>
    ''' Lets the router be used without connection details being filled in.
    ''' </summary>
    Public Overrides Function IsConnectionRequired() As Boolean
        Return False
    End Function

End Class
