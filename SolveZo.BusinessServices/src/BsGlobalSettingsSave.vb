''' <summary>
''' Saves the given global settings within the session transaction.
''' </summary>
Public Class BsGlobalSettingsSave
    Inherits Alnovik.BusinessServices.BusinessService

    Private _settings As SolveZo.BusinessObjects.SolveZoGlobalSettings

    Public Sub New(ByVal sets As SolveZo.BusinessObjects.SolveZoGlobalSettings)
        _settings = sets
    End Sub

    Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)
        ServiceManager.CurrentProvider.Settings.SaveGlobal(session.Transaction, _settings)
    End Sub

End Class
