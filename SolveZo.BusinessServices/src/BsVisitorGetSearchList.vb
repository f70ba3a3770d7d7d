Imports SolveZo.BusinessObjects

Public Class BsVisitorGetSearchList
    Inherits Alnovik.BusinessServices.BusinessService

#Region " Public properties "
    ''' <summary>
    ''' Assigned once per run from the provider's GetSearchList, replacing any earlier value.
    ''' </summary>
    Public Result As Visitor.List

    ' Property to hold the used options
    Private _options As New IVisitorServices.GetListOptions
#End Region
#Region " Constructors "
    ''' <summary>
    ''' The options are kept exactly as passed. ExecuteTask forwards them to GetSearchList
    ''' unchanged, including Nothing.
    ''' </summary>
    Public Sub New(ByVal options As IVisitorServices.GetListOptions)
        MyBase.New()
        _options = options
    End Sub
    ' Option property
    Public ReadOnly Property Options() As IVisitorServices.GetListOptions
        Get
            Return _options
        End Get
    End Property
#End Region
#Region " Service execution "
    ''' <summary>
    ''' The stored options are the only query input. The session contributes just its transaction.
    ''' </summary>
    Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)

        ' Result is set only on execution.
        Me.Result = ServiceManager.CurrentProvider.Visitor.GetSearchList(session.Transaction, _options)

    End Sub
#End Region
End Class
