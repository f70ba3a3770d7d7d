''' <summary>
''' Reads the global settings into Result, in the session transaction.
''' </summary>
Public Class BsGlobalSettingsGet
    Inherits Alnovik.BusinessServices.BusinessService

    ''' <summary>
    ''' Nothing until Execute has run.
    ''' </summary>
    Public Result As SolveZo.BusinessObjects.SolveZoGlobalSettings

    Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)
        Me.Result = ServiceManager.CurrentProvider.Settings.GetGlobal(session.Transaction)
    End Sub

End Class
