''' <summary>
''' Opens the occasion search page with its date filter preset to bOnLunch, building default search
''' arguments and handing them to a SearchOccasionUI provider.
''' </summary>
Public Class ViewOnLunchCommand
    Inherits Alnovik.ApplicationFramework.AppCommand


    Protected Overrides Sub ExecuteCommand(ByVal sender As Object, ByVal args As Alnovik.ApplicationFramework.AppCommandArguments)


        Dim op As New ViewSearchPageCommand.Arguments
        op.SearchOptions.DateFilter = SolveZo.BusinessServices.IVisitOccasionServices.DateFilterType.bOnLunch
        ManagerApplication.Singleton.Pages.TryShowPage(New SearchOccasionUI.ProviderClass(op))

    End Sub
End Class
