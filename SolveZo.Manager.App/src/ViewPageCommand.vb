Imports Alnovik.ApplicationFramework
Imports Alnovik.ApplicationFramework.PageManager

''' <summary>
''' Command for showing pages
''' </summary>
Public Class ViewPageCommand
    Inherits AppCommand
    Private _prov As IPageProvider

    ''' <summary>
    ''' Constructor
    ''' </summary>
    ''' <param name="pageProvider">pageProvider instance to use</param>
    Public Sub New(ByVal pageProvider As IPageProvider)
        ' The provider is stored as given; Nothing is passed on to TryShowPage unchecked.
        _prov = pageProvider
    End Sub

    Protected Overrides Sub ExecuteCommand(ByVal sender As Object, ByVal args As AppCommandArguments)
        ' Execute arguments are ignored. Every run shows the page of the same provider.
        ManagerApplication.Singleton.Pages.TryShowPage(_prov)
    End Sub
End Class
