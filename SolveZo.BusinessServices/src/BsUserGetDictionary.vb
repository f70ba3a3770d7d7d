Imports Alnovik.BusinessServices
Imports Solvezo.BusinessObjects
''' <summary>
''' Loads users as a User.Dictionary from the provider within the session transaction; no options
''' are passed, so it takes no constructor arguments.
''' </summary>
Public Class BsUserGetDictionary
    Inherits BusinessService

    Public Result As User.Dictionary

    Protected Overrides Sub ExecuteTask(ByVal session As ServiceSession)
        Me.Result = ServiceManager.CurrentProvider.User.GetDictionary(session.Transaction)

    End Sub
End Class
