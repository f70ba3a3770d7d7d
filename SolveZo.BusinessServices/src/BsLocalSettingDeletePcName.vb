''' <summary>
''' Asks the settings provider to delete the local settings for the PC names carried in a single
''' string. The provider's Boolean answer goes into Result, which is False before execution.
''' </summary>
Public Class BsLocalSettingDeletePcName
  Inherits Alnovik.BusinessServices.BusinessService
  Private _SyncPcList As String
  Public Result As Boolean
#Region "Constructor"
  Public Sub New(ByVal SyncPcNameList As String)
    _SyncPcList = SyncPcNameList
  End Sub
#End Region

  Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)
    Me.Result = ServiceManager.CurrentProvider.Settings.DeleteLocalPcName(session.Transaction, _SyncPcList)
  End Sub
End Class
