''' <summary>
''' Asks the provider whether the given global settings differ from the stored ones.
''' </summary>
Public Class BsGlobalSettingsCheckIfUpdated
    Inherits Alnovik.BusinessServices.BusinessService

    Private _current As SolveZo.BusinessObjects.SolveZoGlobalSettings

    Public Sub New(ByVal current As SolveZo.BusinessObjects.SolveZoGlobalSettings)
        _current = current
    End Sub

    Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)
        ResultUpdateNeeded = ServiceManager.CurrentProvider.Settings.CheckIfGlobalUpdated(session.Transaction, _current)
    End Sub

    Public ResultUpdateNeeded As Boolean

End Class
