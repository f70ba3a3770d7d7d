' Looks up one visitor through the provider's FindByIdNumber with a set of list options, and
' leaves it in Result.
Imports Alnovik.BusinessServices
Imports SolveZo.BusinessObjects

Public Class BsVisitorFindByIdNumber
    Inherits BusinessService

    Private _onlyVisible As Boolean = True
    Public Result As Visitor
    Private _options As New IVisitorServices.GetListOptions

    ''' <summary>
    ''' Passing Nothing, or no argument, keeps the default options instance created with the field.
    ''' </summary>
    Public Sub New(Optional ByVal options As IVisitorServices.GetListOptions = Nothing)
        If Not options Is Nothing Then _options = options
    End Sub

    Protected Overrides Sub ExecuteTask(ByVal session As ServiceSession)
        Result = ServiceManager.CurrentProvider.Visitor.FindByIdNumber(session.Transaction, _options)
    End Sub
End Class
