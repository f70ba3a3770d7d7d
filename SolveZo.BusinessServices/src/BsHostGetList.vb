''' <summary>
''' Fetches the hosts that match the given options through the session's transaction into Result.
''' </summary>
Public Class BsHostGetList
  Inherits Alnovik.BusinessServices.BusinessService

  Public Result As SolveZo.BusinessObjects.Host.List
  ''' <summary>
  ''' The constructor replaces this default with its argument before any execution.
  ''' </summary>
  Private _options As New IHostServices.GetListOptions

  Public Sub New(options As IHostServices.GetListOptions)

    _options = options

  End Sub

  Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)

    Me.Result = ServiceManager.CurrentProvider.Host.GetList(session.Transaction, _options)

  End Sub

End Class
