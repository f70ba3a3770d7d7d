' Retrieves visitor hosts as a List(Of VisitorHost) for the given options, passing the whole
' session rather than only its transaction to the provider.
Imports Alnovik.BusinessServices
Imports SolveZo.BusinessObjects

Public Class BsVisitorHostGetList
    Inherits BusinessService

    Public Result As List(Of VisitorHost)
    Private _options As IVisitorHostServices.GetListOptions = New IVisitorHostServices.GetListOptions

    ''' <summary>
    ''' The argument replaces the default options, and the Options property returns that same
    ''' instance to callers.
    ''' </summary>
    Public Sub New(ByVal options As IVisitorHostServices.GetListOptions)
        _options = options
    End Sub

    Public ReadOnly Property Options() As IVisitorHostServices.GetListOptions
        Get
            Return _options
        End Get
    End Property

    Protected Overrides Sub ExecuteTask(ByVal session As ServiceSession)
        Result = ServiceManager.CurrentProvider.VisitorHost.GetList(session, _options)
    End Sub
End Class
