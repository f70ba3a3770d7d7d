''' <summary>
''' Fetches the cloud message list for one visit occasion ID through the provider, using the
''' session's transaction, and stores it in Result; sentFrom filters by sender and defaults to "all"
''' when omitted.
''' </summary>
Public Class BsCloudMessageGetColudMessageList
  Inherits Alnovik.BusinessServices.BusinessService

  Public Result As SolveZo.BusinessObjects.CloudMessage.List
  Private _visitOccasionID As Long
  Private _sentFrom As String = "all"
  Public Sub New(visitOccasionID As Long, Optional sentFrom As String = "all")
    _visitOccasionID = visitOccasionID
    _sentFrom = sentFrom
  End Sub

  Protected Overrides Sub ExecuteTask(session As Alnovik.BusinessServices.ServiceSession)
    Result = ServiceManager.CurrentProvider.CloudMessage.GetColudMessageList(session.Transaction, _visitOccasionID, _sentFrom)
  End Sub
End Class
