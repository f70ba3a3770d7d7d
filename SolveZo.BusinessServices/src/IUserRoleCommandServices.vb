' Contract for the commands allowed to a user, keyed by a role command type string: Save adds one
' command ID and Delete takes no ID.
Imports Alnovik.BusinessServices

Imports SolveZo.BusinessObjects

Public Interface IUserRoleCommandServices
    Function GetAllowedCommandList(ByVal tran As IServiceTransaction, ByVal user As User, ByVal roleCommandType As String) As AllowedCommandList
    Sub Save(ByVal tran As IServiceTransaction, ByVal user As User, ByVal cmdID As String, ByVal roleCommandType As String)
    Sub Delete(ByVal tran As IServiceTransaction, ByVal user As User, ByVal roleCommandType As String)
End Interface
