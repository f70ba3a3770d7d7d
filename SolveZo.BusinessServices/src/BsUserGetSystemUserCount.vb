Imports Alnovik.BusinessServices
Imports Solvezo.BusinessObjects
''' <summary>
''' Stores the provider's system user count in Result, which reads 0 until ExecuteTask runs.
''' </summary>
Public Class BsUserGetSystemUserCount
    Inherits BusinessService

    Public Result As Integer = 0

    Protected Overrides Sub ExecuteTask(ByVal session As ServiceSession)
        Me.Result = ServiceManager.CurrentProvider.User.GetSystemUserCount(session.Transaction)
    End Sub
End Class
