' Saves the GDPR settings passed to the constructor through the current provider's settings store,
' in the executing session's transaction, and exposes no result.
Imports Alnovik.BusinessServices
Imports System.Drawing

Public Class BsGDPRSettingsSave
    Inherits BusinessService

#Region "Vars"
    Private _settings As SolveZo.BusinessObjects.GDPRSettings
#End Region

#Region "New"
    Public Sub New(ByVal sets As SolveZo.BusinessObjects.GDPRSettings)
        _settings = sets
    End Sub
#End Region

#Region "Execute"
    Protected Overrides Sub ExecuteTask(ByVal session As ServiceSession)
        ServiceManager.CurrentProvider.Settings.SaveGDPRSettings(session.Transaction, _settings)
    End Sub
#End Region
End Class
