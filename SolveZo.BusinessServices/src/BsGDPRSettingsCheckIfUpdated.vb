' Asks the current provider, in the session's transaction, whether the GDPR settings given at
' construction need updating.
Imports Alnovik.BusinessServices
Imports System.Drawing

Public Class BsGDPRSettingsCheckIfUpdated
    Inherits BusinessService

#Region "Vars"
    Private _current As SolveZo.BusinessObjects.GDPRSettings
#End Region

#Region "New"
    Public Sub New(ByVal current As SolveZo.BusinessObjects.GDPRSettings)
        _current = current
    End Sub
#End Region

#Region "Execute"
    Protected Overrides Sub ExecuteTask(ByVal session As ServiceSession)
        ResultUpdateNeeded = ServiceManager.CurrentProvider.Settings.CheckIfGDPRUpdated(session.Transaction, _current)
    End Sub
#End Region

#Region "Properties"
    ''' <summary>
    ''' Holds that answer; it stays False until ExecuteTask has run.
    ''' </summary>
    Public ResultUpdateNeeded As Boolean

#End Region
End Class
