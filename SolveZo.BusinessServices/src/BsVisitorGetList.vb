' Fetches a visitor list filtered by the supplied options and exposes it in Result once the
' service has executed.
Imports SolveZo.BusinessObjects

Public Class BsVisitorGetList
    Inherits Alnovik.BusinessServices.BusinessService

#Region " Public properties "
    Public Result As Visitor.List

    ' Property to hold the used options
    Private _options As New IVisitorServices.GetListOptions
#End Region
#Region " Constructors "
    Public Sub New(ByVal options As IVisitorServices.GetListOptions)
        MyBase.New()
        _options = options
    End Sub
    ' Option property
    Public ReadOnly Property Options() As IVisitorServices.GetListOptions
        Get
            ' Returns the same instance that ExecuteTask passes to the provider, so callers can
            ' inspect which options were used.
            Return _options
        End Get
    End Property
#End Region
#Region " Service execution "
    Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)
        ' Runs on the session's transaction.
        Me.Result = ServiceManager.CurrentProvider.Visitor.GetList(session.Transaction, Options)

    End Sub
#End Region
End Class
