''' <summary>
''' Looks up a host by its unique Guid through the provider's GetHostGuid inside the session's
''' transaction, applying the given list options, and leaves the host in Result.
''' </summary>
Public Class BsHostGetByUniqueGuid
  Inherits Alnovik.BusinessServices.BusinessService

  Public Result As BusinessObjects.Host  'The result of the task is stored in this variable
  Private _hostGuidID As Guid
  Private _options As IHostServices.GetListOptions = New IHostServices.GetListOptions


  Public Sub New(ByVal hostguidID As Guid, ByVal options As IHostServices.GetListOptions)
    Me._hostGuidID = hostguidID
    Me._options = options
  End Sub

  Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)
    Me.Result = ServiceManager.CurrentProvider.Host.GetHostGuid(session.Transaction, Me._hostGuidID, Me._options)
  End Sub
End Class
