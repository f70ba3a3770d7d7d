''' <summary>
''' Reads the local settings of this computer (its name is the key) into Result.
''' </summary>
Public Class BsLocalSettingsGet
    Inherits Alnovik.BusinessServices.BusinessService

    Public Result As SolveZo.BusinessObjects.SolveZoLocalSettings

    Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)
        Me.Result = ServiceManager.CurrentProvider.Settings.GetLocal(session.Transaction, My.Computer.Name)
    End Sub

End Class
