' Opens the import text file settings dialog modally over the main window and disposes it when it
' closes; the dialog's result is not used.
Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices
Imports Alnovik.BusinessServices
Imports Alnovik.ApplicationFramework
Public Class EditImportTextFileSettingCommand
    Inherits AppCommand


    Protected Overrides Sub ExecuteCommand(ByVal sender As Object, ByVal args As Alnovik.ApplicationFramework.AppCommandArguments)
        Using dlg As New ImportTextFileSettingUI
            dlg.ShowDialog(ManagerApplication.Singleton.MainForm)
        End Using
    End Sub
End Class
