''' <summary>
''' Saves the given local settings under this computer's name.
''' </summary>
Public Class BsLocalSettingsSave
    Inherits Alnovik.BusinessServices.BusinessService

    Private _settings As SolveZo.BusinessObjects.SolveZoLocalSettings

    Public Sub New(ByVal sets As SolveZo.BusinessObjects.SolveZoLocalSettings)
        _settings = sets
    End Sub

    Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)
        ServiceManager.CurrentProvider.Settings.SaveLocal(session.Transaction, _settings, My.Computer.Name)
    End Sub

End Class
