Imports Alnovik.ApplicationFramework

''' <summary>
''' The command to show the host import list page
''' </summary>
Public Class ViewImportHostListCommand
    Inherits AppCommand

    Protected Overrides Sub ExecuteCommand(ByVal sender As Object, ByVal args As Alnovik.ApplicationFramework.AppCommandArguments)
        Dim f As New ImportHostListUI()
        ' Blocks until the import dialog closes, with the main form as owner. The dialog
        ' result is not used.
        f.ShowDialog(ManagerApplication.Singleton.MainForm)
    End Sub

End Class
