Imports Alnovik.CommonMisc


''' <summary>
''' This class manages some basic commands used in the application.
''' </summary>
Public Class StandardCommands


    ''' <summary>
    ''' Shared application-wide. PageNavigationManager switches Enabled on Back and Forward.
    ''' </summary>
    Public NavigateBack As New NavigateBackCommand()
    Public NavigateForward As New NavigateForwardCommand()
    Public Refresh As New RefreshPageCommand()

End Class
