Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices

''' <summary>
''' Imports visitors from a file into the visitor register.
''' </summary>
Public Class ImportVisitorListUI
    Inherits ImportFileDialog

    Private ReadOnly _manager As New ImportVisitorListManager
    Private _visitors As Visitor.List

    Protected Overrides Function ReadFile(ByVal filePath As String) As Integer
        _visitors = _manager.ReadVisitorsFromFile(filePath)
        Return If(_visitors Is Nothing, 0, _visitors.Count)
    End Function

    Protected Overrides Sub SaveRead()
        Dim options As New IVisitorServices.GetSaveOptions
        options.WithImage = False
        Dim svc As New BsVisitorSaveList(_visitors, options)
        svc.Execute()
    End Sub

    Protected Overrides Sub ShowFileFormatInfo()
        _manager.ShowFileFormatInfo()
    End Sub

End Class
