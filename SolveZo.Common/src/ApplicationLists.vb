Imports Alnovik.BusinessServices
Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices

''' <summary>
''' The lists the programs fill their pickers from. Each list is kept once loaded; passing
''' refresh True, or calling RefreshLists, loads it again from the database.
''' </summary>
Public Class ApplicationLists

    Private _hosts As Host.List
    Private _visitors As Visitor.List
    Private _companies As List(Of String)
    Private _surveys As Survey.List
    Private _questions As Question.List

    Public Sub RefreshLists()
        _hosts = Nothing
        _visitors = Nothing
        _companies = Nothing
        _surveys = Nothing
        _questions = Nothing
    End Sub

    ''' <summary>
    ''' Nothing options load every host.
    ''' </summary>
    Public Function GetHostList(ByVal refresh As Boolean, ByVal options As IHostServices.GetListOptions) As Host.List
        If refresh OrElse _hosts Is Nothing Then
            Dim service As New BsHostGetList(If(options, New IHostServices.GetListOptions))
            service.Execute()
            _hosts = service.Result
        End If
        Return _hosts
    End Function

    Public Function GetVisitorList(ByVal refresh As Boolean, ByVal options As IVisitorServices.GetListOptions) As Visitor.List
        If refresh OrElse _visitors Is Nothing Then
            Dim service As New BsVisitorGetList(If(options, New IVisitorServices.GetListOptions))
            service.Execute()
            _visitors = service.Result
        End If
        Return _visitors
    End Function

    Public Function GetVisitorCompanyList(ByVal refresh As Boolean) As List(Of String)
        If refresh OrElse _companies Is Nothing Then
            Dim service As New BsVisitorGetCompanyList()
            service.Execute()
            _companies = service.Result
        End If
        Return _companies
    End Function

    Public Function GetSurveyList(ByVal refresh As Boolean) As Survey.List
        If refresh OrElse _surveys Is Nothing Then
            Dim service As New ListGet(Function(tran) SolveZo.BusinessServices.ServiceManager.CurrentProvider.Survey.GetList(tran))
            service.Execute()
            _surveys = CType(service.Result, Survey.List)
        End If
        Return _surveys
    End Function

    Public Function GetQuestionList(ByVal refresh As Boolean) As Question.List
        If refresh OrElse _questions Is Nothing Then
            Dim service As New ListGet(Function(tran) SolveZo.BusinessServices.ServiceManager.CurrentProvider.Question.GetList(tran))
            service.Execute()
            _questions = CType(service.Result, Question.List)
        End If
        Return _questions
    End Function

    ''' <summary>
    ''' Visitors with their hosts, for the name boxes; not kept.
    ''' </summary>
    Public Function GetListForAutoCompleteVisitorHost(ByVal options As IVisitorHostServices.GetListOptions) As List(Of VisitorHost)
        Dim service As New BsVisitorHostGetList(options)
        service.Execute()
        Return service.Result
    End Function

    ''' <summary>
    ''' Runs one list query of the provider in a service session.
    ''' </summary>
    Private Class ListGet
        Inherits BusinessService

        Private ReadOnly _query As Func(Of IServiceTransaction, Object)
        Public Result As Object

        Public Sub New(ByVal query As Func(Of IServiceTransaction, Object))
            _query = query
        End Sub

        Protected Overrides Sub ExecuteTask(ByVal session As ServiceSession)
            Result = _query(session.Transaction)
        End Sub
    End Class

End Class
