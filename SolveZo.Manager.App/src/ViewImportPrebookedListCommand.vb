' Shows the prebooked list import dialog modally over the main window, and does nothing with the
' dialog's result.
Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices
Imports Alnovik.BusinessServices
Imports Alnovik.ApplicationFramework

Public Class ViewImportPrebookedListCommand
    Inherits AppCommand


    Protected Overrides Sub ExecuteCommand(ByVal sender As Object, ByVal args As Alnovik.ApplicationFramework.AppCommandArguments)
        Dim dlg As New ImportPrebookedListUI
        dlg.ShowDialog(ManagerApplication.Singleton.MainForm)
    End Sub
End Class
