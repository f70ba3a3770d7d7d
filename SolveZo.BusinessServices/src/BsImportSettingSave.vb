''' <summary>
''' Saves an import setting under a key through the session's transaction.
''' </summary>
Public Class BsImportSettingSave
  Inherits Alnovik.BusinessServices.BusinessService

  Private _settings As BusinessObjects.ImportSetting
  Private _importSettingKey As String

  Public Sub New(ByVal importSettingKey As String,
                 ByVal sets As BusinessObjects.ImportSetting)

    _importSettingKey = importSettingKey
    _settings = sets

  End Sub

  Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)
    ' The constructor takes the key first, but the provider call takes the settings first, so keep
    ' that order when editing.
    ServiceManager.CurrentProvider.Settings.SaveImportSetting(session.Transaction, _settings, _importSettingKey)

  End Sub
End Class
