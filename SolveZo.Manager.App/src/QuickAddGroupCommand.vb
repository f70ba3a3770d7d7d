' Opens the quick add group dialog, built with the global and local settings, modally over the
' main window and disposes it when it closes; its result is ignored.
Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices
Imports Alnovik.BusinessServices
Imports Alnovik.ApplicationFramework

Public Class QuickAddGroupCommand
    Inherits AppCommand

    Protected Overrides Sub ExecuteCommand(ByVal sender As Object, ByVal args As Alnovik.ApplicationFramework.AppCommandArguments)

        Using dlg As New QuickAddGroupUI(ManagerApplication.Singleton.GlobalSettings, ManagerApplication.Singleton.LocalSettings)
            dlg.ShowDialog(ManagerApplication.Singleton.MainForm)
        End Using

    End Sub

End Class
