''' <summary>
''' Looks up the import setting stored under the given key through the session's transaction and
''' places it in Result.
''' </summary>
Public Class BsImportSettingGet
  Inherits Alnovik.BusinessServices.BusinessService

  Public Result As BusinessObjects.ImportSetting
  Private _importKey As String

  Public Sub New(ByVal importKey As String)
    _importKey = importKey

  End Sub

  Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)

    Me.Result = ServiceManager.CurrentProvider.Settings.GetImportSetting(session.Transaction, _importKey)

  End Sub

End Class
