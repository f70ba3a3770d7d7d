''' <summary>
''' Asks the provider for an autocomplete DataTable of hosts matching the given list options,
''' passing the whole session rather than only its transaction, and stores the table in Result.
''' </summary>
Public Class BsHostGetAutoCompleteDataTable
  Inherits Alnovik.BusinessServices.BusinessService

  Public Result As DataTable
  Private _options As IHostServices.GetListOptions = New IHostServices.GetListOptions

  Public Sub New(ByVal options As IHostServices.GetListOptions)
    Me._options = options
  End Sub

  Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)
    Me.Result = ServiceManager.CurrentProvider.Host.GetAutoCompleteDataTable(session, _options)
  End Sub
End Class
