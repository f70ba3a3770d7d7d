''' <summary>
''' Runs the provider's GetHasCloudMessageList with the given list options and sender filter inside
''' the session's transaction and stores the returned HasCloudMessageList in Result; sentFrom
''' defaults to "all", and the constructor replaces the default options object.
''' </summary>
Public Class BsColudMessageGetHasCloudMessageList
  Inherits Alnovik.BusinessServices.BusinessService

  Public Result As SolveZo.BusinessObjects.CloudMessage.HasCloudMessageList
  Private _options As ICloudMessageServices.GetListOptions = New ICloudMessageServices.GetListOptions()
  Private _sentFrom As String = "all"

  Public Sub New(options As ICloudMessageServices.GetListOptions, Optional sentFrom As String = "all")
    Me._options = options
    Me._sentFrom = sentFrom
  End Sub

  Protected Overrides Sub ExecuteTask(session As Alnovik.BusinessServices.ServiceSession)
    Result = ServiceManager.CurrentProvider.CloudMessage.GetHasCloudMessageList(session.Transaction, Me._options, Me._sentFrom)
  End Sub
End Class
