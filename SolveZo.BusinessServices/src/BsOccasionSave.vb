Imports SolveZo.BusinessObjects

''' <summary>
''' Saves one visit. A host or visitor without identity yet is saved first, so the visit refers
''' to stored rows; a staff visit has no visitor to save.
''' </summary>
Public Class BsOccasionSave
    Inherits Alnovik.BusinessServices.BusinessService

    Private _occasion As VisitOccasion
    Private _isStaff As Boolean

    Public Sub New(ByVal occasion As VisitOccasion, ByVal isStaff As Boolean)
        _occasion = occasion
        _isStaff = isStaff
    End Sub

    Public ReadOnly Property Occasion() As VisitOccasion
        Get
            Return _occasion
        End Get
    End Property

    Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)
        If Not _occasion.Host.HasIdentity Then
            ServiceManager.CurrentProvider.Host.Save(session.Transaction, _occasion.Host)
        End If
        If Not _isStaff AndAlso Not _occasion.Visitor.HasIdentity Then
            Dim saveOptions As New IVisitorServices.GetSaveOptions
            saveOptions.WithImage = _occasion.Visitor.VisitorImage IsNot Nothing
            saveOptions.SignatureImage = _occasion.Visitor.SignatureImage IsNot Nothing
            saveOptions.FingerPrintTemplate = _occasion.Visitor.FingerPrintTemplate IsNot Nothing
            ServiceManager.CurrentProvider.Visitor.Save(session.Transaction, _occasion.Visitor, saveOptions)
        End If
        ServiceManager.CurrentProvider.VisitOccasion.Save(session, _occasion)
    End Sub

End Class
