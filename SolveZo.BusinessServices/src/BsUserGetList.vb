Imports Alnovik.BusinessServices
Imports SolveZo.BusinessObjects
''' <summary>
''' Loads users as a User.List from the provider, passing only the session transaction.
''' </summary>
Public Class BsUserGetList
    Inherits BusinessService

    Public Result As User.List

    Protected Overrides Sub ExecuteTask(ByVal session As ServiceSession)
        Dim options As IHostServices.GetListOptions = New IHostServices.GetListOptions()

        Me.Result = ServiceManager.CurrentProvider.User.GetList(session.Transaction)
    End Sub
End Class
