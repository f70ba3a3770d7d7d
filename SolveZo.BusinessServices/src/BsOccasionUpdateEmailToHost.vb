' Writes an occasion's EmailToHost through the current provider's visit-occasion store, either
' when executed in a session or through the shared ExecuteMe shortcut.
Imports Alnovik.BusinessServices

Public Class BsOccasionUpdateEmailToHost
    Inherits BusinessService

#Region "Vars"
    Private _occasion As BusinessObjects.VisitOccasion
#End Region

#Region "New"
    Public Sub New(ByVal occasion As BusinessObjects.VisitOccasion)
        _occasion = occasion
    End Sub
#End Region

#Region "Execute"
    Protected Overrides Sub ExecuteTask(ByVal session As ServiceSession)
        ' In VB a Nothing string equals String.Empty, so both an empty and a missing address skip
        ' the write.
        If Not _occasion.EmailToHost = String.Empty Then
            ServiceManager.CurrentProvider.VisitOccasion.UpdateEmailToHost(session, _occasion)
        End If
    End Sub

#End Region

#Region "Shared Execute"
    Public Shared Sub ExecuteMe(ByVal occasion As BusinessObjects.VisitOccasion)
        Dim service As New BsOccasionUpdateEmailToHost(occasion)
        service.Execute()
    End Sub
#End Region

#Region "Properties"
#End Region
End Class
