' Edits a visitor in a modal dialog and saves the edits only when the dialog returns True. The
' Execute overload wraps the visitor in Arguments and hands it to the base command, which reaches
' ExecuteCommand. Any other argument type, or a Nothing visitor, does nothing.
Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices
Imports SolveZo.Common
Imports Alnovik.BusinessServices
Imports Alnovik.ApplicationFramework


Public Class EditVisitorCommand
    Inherits AppCommand
    ''' <summary>
    ''' Carries the visitor from the Execute overload to ExecuteCommand.
    ''' </summary>
    Public Class Arguments
        Inherits AppCommandArguments

        Public Visitor As Visitor
    End Class

    Public Overloads Sub Execute(ByVal sender As Object, ByVal visitor As Visitor)
        Dim args As New Arguments
        args.Visitor = visitor
        MyBase.Execute(sender, args)
    End Sub

    Protected Overrides Sub ExecuteCommand(ByVal sender As Object, ByVal args As AppCommandArguments)
        If TypeOf args Is Arguments Then
            Dim visitor As Visitor = CType(args, Arguments).Visitor
            If Not visitor Is Nothing Then
                ' The visitor is marked TRANSC_ACTIVE while the dialog is open. It is set back
                ' to TRANSC_FREE when the dialog closes, whether or not it was saved.
                visitor.State = StatefulBusinessObject.ObjectState.TRANSC_ACTIVE
                Try
                Dim dlg As New EditVisitorUI
                If dlg.ShowDialog(ManagerApplication.Singleton.MainForm, visitor) Then

                    'save visitor
                    Dim saveOptions As New IVisitorServices.GetSaveOptions
                    ' The save includes the visitor's image but not the signature image or the
                    ' fingerprint template.
                    saveOptions.WithImage = True
                    saveOptions.SignatureImage = False
                    saveOptions.FingerPrintTemplate = False
                    Dim sr As New BsVisitorSave(visitor, saveOptions)
                    sr.Execute()
                End If
                Finally
                    visitor.State = StatefulBusinessObject.ObjectState.TRANSC_FREE
                End Try

            End If
        End If

    End Sub


End Class
