Imports System.Collections.Generic
Imports Alnovik.BusinessServices
Imports SolveZo.BusinessObjects
''' <summary>
''' Runs the provider's host search with the stored options inside the session transaction and
''' leaves the Host.List in Result.
''' </summary>
Public Class BsHostGetSearchList
    Inherits BusinessService

    Public Result As Host.List
    Private _options As IHostServices.GetListOptions = New IHostServices.GetListOptions()

    Public Sub New(ByVal options As IHostServices.GetListOptions)
        _options = options
    End Sub

    ''' <summary>
    ''' Returns the options held for the search, the same ones that ExecuteTask hands to the
    ''' provider.
    ''' </summary>
    Public ReadOnly Property Options() As IHostServices.GetListOptions
        Get
            Return _options
        End Get
    End Property

    Protected Overrides Sub ExecuteTask(ByVal session As ServiceSession)
        Me.Result = ServiceManager.CurrentProvider.Host.GetSearchList(session.Transaction, _options)
    End Sub

End Class
