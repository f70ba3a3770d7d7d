' Shows the sign-in page inside a timely-operation bracket, and the Finally block ends that
' operation even when showing the page throws.
Imports Alnovik.ApplicationFramework
Imports Alnovik.ApplicationFramework.PageManager

''' <summary>
''' View command for login page
''' </summary>
Public Class ViewCheckInCommand
	Inherits AppCommand

	Protected Overrides Sub ExecuteCommand(ByVal sender As Object, ByVal args As AppCommandArguments)

		Dim app As ManagerApplication = ManagerApplication.Singleton

           Try
               app.BeginTimelyOperation(False)
               app.Pages.TryShowPage(SignInUI.Provider)
           Finally
               app.EndTimelyOperation()
           End Try


	End Sub

End Class
