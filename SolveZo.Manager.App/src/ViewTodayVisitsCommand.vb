' Opens the occasion search page filtered to today's visits by presetting the date filter on
' default search arguments.
Imports Alnovik.ApplicationFramework
Imports Alnovik.ApplicationFramework.PageManager

''' <summary>
''' View command for all today's visits
''' </summary>
Public Class ViewTodayVisitsCommand
    Inherits AppCommand

    Protected Overrides Sub ExecuteCommand(ByVal sender As Object, ByVal args As AppCommandArguments)

        Dim op As New ViewSearchPageCommand.Arguments
        ' SearchOptions is not Nothing here, because the default constructor creates it.
        op.SearchOptions.DateFilter = SolveZo.BusinessServices.IVisitOccasionServices.DateFilterType.Today

        ManagerApplication.Singleton.Pages.TryShowPage(New SearchOccasionUI.ProviderClass(op))

    End Sub

End Class
