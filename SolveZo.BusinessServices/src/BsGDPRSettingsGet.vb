' Reads the GDPR settings from the current provider into Result.
Imports Alnovik.BusinessServices
Imports System.Drawing

Public Class BsGDPRSettingsGet
    Inherits BusinessService

#Region "Vars"
    Private _tran As IServiceTransaction
#End Region

#Region "New"
    Public Sub New(Optional ByVal tran As IServiceTransaction = Nothing)
        _tran = tran
    End Sub
#End Region

#Region "Execute"
    Protected Overrides Sub ExecuteTask(ByVal session As ServiceSession)
        ' A transaction passed to the constructor is used in place of the session's own, so the
        ' read can run inside a caller's open transaction.
        If _tran Is Nothing Then
            Result = ServiceManager.CurrentProvider.Settings.GetGDPRSettings(session.Transaction)
        Else
            Result = ServiceManager.CurrentProvider.Settings.GetGDPRSettings(_tran)
        End If
    End Sub

#End Region

#Region "Properties"
    Public Result As SolveZo.BusinessObjects.GDPRSettings

#End Region
End Class
