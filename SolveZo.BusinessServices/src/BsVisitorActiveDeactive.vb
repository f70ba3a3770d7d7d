' Passes one visitor to the provider's ActiveDeactive call. Unlike most services here, it hands
' over the whole session rather than session.Transaction.
Imports Alnovik.BusinessServices
Imports SolveZo.BusinessObjects

Public Class BsVisitorActiveDeactive
    Inherits BusinessService

    Private _visitor As Visitor

    Public Sub New(ByVal visitor As Visitor)
        _visitor = visitor
    End Sub

    Public ReadOnly Property Visitor() As Visitor
        Get
            Return _visitor
        End Get
    End Property

    Protected Overrides Sub ExecuteTask(ByVal session As ServiceSession)
        ServiceManager.CurrentProvider.Visitor.ActiveDeactive(session, _visitor)
    End Sub
End Class
