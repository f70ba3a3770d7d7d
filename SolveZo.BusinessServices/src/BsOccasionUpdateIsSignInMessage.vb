Imports Alnovik.BusinessServices

''' <summary>
''' ExecuteTask gets its session from the caller and sends the stored string to the sign-in message
''' update on the current provider's VisitOccasion.
''' </summary>
Public Class BsOccasionUpdateIsSignInMessage
    Inherits BusinessService

#Region "Vars"
    Private _void As String
#End Region

#Region "New"
    ''' <summary>
    ''' The value is stored without checks, so Nothing or an empty string reaches the provider
    ''' unchanged.
    ''' </summary>
    Public Sub New(ByVal void As String)
        _void = void
    End Sub
#End Region

#Region "Execute"
    Protected Overrides Sub ExecuteTask(ByVal session As ServiceSession)
        ' The string is passed to the provider as given.
        ServiceManager.CurrentProvider.VisitOccasion.UpdateIsSignInMessage(session, _void)
    End Sub
#End Region

#Region "Properties"
#End Region
End Class
