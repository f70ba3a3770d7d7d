Imports Alnovik.ApplicationFramework

Imports SolveZo.BusinessObjects

''' <summary>
''' Command for viewing a visits saved info
''' </summary>
Public Class ViewVisitInfoCommand
    Inherits AppCommand

    ''' <summary>
    ''' Shows a dialog with available information from the scanned code
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="visit"></param>
    Public Overloads Sub Execute(ByVal sender As Object, ByVal visit As VisitOccasion)
        ' Wraps the visit so the base Execute passes it on to ExecuteCommand.
        Dim args As New Arguments
        args.Visit = visit

        MyBase.Execute(sender, args)
    End Sub


    Public Class Arguments
        Inherits AppCommandArguments

        Public Visit As VisitOccasion
    End Class

    Protected Overrides Sub ExecuteCommand(ByVal sender As Object, ByVal args As Alnovik.ApplicationFramework.AppCommandArguments)

        ' Any other argument type does nothing. A Nothing visit is still passed to the dialog.
        If TypeOf args Is ViewVisitInfoCommand.Arguments Then

            ' Each execution creates a new VisitInfoUI owned by the main form.
            Dim f As New VisitInfoUI()
            f.Show(ManagerApplication.Singleton.MainForm, CType(args, ViewVisitInfoCommand.Arguments).Visit)
        End If
    End Sub
End Class
