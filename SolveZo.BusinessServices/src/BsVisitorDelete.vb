' Deletes a single visitor as a business service. The constructor stores the visitor, the Visitor
' property exposes it, and ExecuteTask hands it to the current provider's visitor delete.
Imports SolveZo.BusinessObjects

Public Class BsVisitorDelete
    Inherits Alnovik.BusinessServices.BusinessService

#Region " Privat properties "
    Private _visitor As Visitor
#End Region

#Region " Public properties "
    Public ReadOnly Property Visitor() As Visitor
        Get
            Return _visitor
        End Get
    End Property
#End Region

#Region " Constructors "

    Public Sub New(ByVal visitor As Visitor)
        MyBase.New()

        _visitor = visitor

    End Sub

#End Region

#Region " Service execution "

    Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)
        ' Passes the whole session here, not session.Transaction.
        ServiceManager.CurrentProvider.Visitor.Delete(session, _visitor)
    End Sub
#End Region

End Class
