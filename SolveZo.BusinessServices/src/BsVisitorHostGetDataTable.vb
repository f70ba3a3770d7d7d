' Retrieves visitor-host data as a DataTable according to the given options, passing the whole
' session to the provider. BsVisitorHostGetList takes the same options type and returns typed
' objects instead.
Imports Alnovik.BusinessServices
Imports System.Data
Imports SolveZo.BusinessObjects

Public Class BsVisitorHostGetDataTable
    Inherits BusinessService

    Public Result As DataTable
    Private _options As IVisitorHostServices.GetListOptions = New IVisitorHostServices.GetListOptions

    ''' <summary>
    ''' The argument replaces the default options instance, and the Options property exposes
    ''' whatever was passed.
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
        Result = ServiceManager.CurrentProvider.VisitorHost.GetDataTable(session, _options)
    End Sub
End Class
