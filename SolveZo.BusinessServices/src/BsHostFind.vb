''' <summary>
''' Finds the host with the given name into Result; Nothing when there is none.
''' </summary>
Public Class BsHostFind
    Inherits Alnovik.BusinessServices.BusinessService

    Private _hostName As String
    Private _onlyVisible As Boolean
    Private _options As IHostServices.GetListOptions

    Public Result As SolveZo.BusinessObjects.Host

    Public Sub New(ByVal hostName As String, ByVal onlyVisible As Boolean, ByVal options As IHostServices.GetListOptions)
        _hostName = hostName
        _onlyVisible = onlyVisible
        _options = options
    End Sub

    Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)
        Me.Result = ServiceManager.CurrentProvider.Host.Find(session.Transaction, _hostName, _onlyVisible, _options)
    End Sub

End Class
