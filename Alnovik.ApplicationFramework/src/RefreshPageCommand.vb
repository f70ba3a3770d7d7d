''' <summary>
''' Refreshes the active page when it can be refreshed.
''' </summary>
Public Class RefreshPageCommand
    Inherits AppCommand

    Protected Overrides Sub ExecuteCommand(ByVal sender As Object, ByVal args As AppCommandArguments)
        Dim page As PageManager.IPage = CommonApplication.Singleton.Pages.ActivePage
        If TypeOf page Is PageManager.IRefreshable Then
            DirectCast(page, PageManager.IRefreshable).RefreshPage()
        End If
    End Sub

End Class
