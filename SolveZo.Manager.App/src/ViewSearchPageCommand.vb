' Opens the occasion search page, passing the search options carried in the nested Arguments class
' to a SearchOccasionUI provider.
Imports Alnovik.ApplicationFramework
Imports Alnovik.ApplicationFramework.PageManager

''' <summary>
''' View search page
''' </summary>
Public Class ViewSearchPageCommand
	Inherits AppCommand

	''' <summary>
	''' Arguments for the search page
	''' </summary>
	Public Class Arguments
		Inherits AppCommandArguments

		Private _options As SolveZo.BusinessServices.IVisitOccasionServices.GetListOptions
		Public Sub New()
			' The default constructor supplies fresh options, so callers can set filters on
			' SearchOptions right away, as ViewTodayVisitsCommand does.
			Me.New(New SolveZo.BusinessServices.IVisitOccasionServices.GetListOptions)
		End Sub

		Public Sub New(ByVal options As SolveZo.BusinessServices.IVisitOccasionServices.GetListOptions)
			_options = options
		End Sub

           Public ReadOnly Property SearchOptions() As SolveZo.BusinessServices.IVisitOccasionServices.GetListOptions
               Get
                   Return _options
               End Get
           End Property

       End Class

       Protected Overrides Sub ExecuteCommand(ByVal sender As Object, ByVal args As AppCommandArguments)
           ' Arguments of another type throw InvalidCastException here, while Nothing is passed on
           ' as Nothing.
           ManagerApplication.Singleton.Pages.TryShowPage(New SearchOccasionUI.ProviderClass(CType(args, Arguments)))
       End Sub

   End Class
