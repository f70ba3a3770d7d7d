' Declares the contract for the commands a group is allowed, where every member takes a
' transaction, a group and a roleCommandType string, so reads and writes for one group are split
' by that string. Save adds one command by its string ID, and Delete takes no command ID.
Imports SolveZo.BusinessObjects
Imports System.Data.SqlClient
Imports Alnovik.BusinessServices

Partial Public Interface IGroupRoleCommandServices
    Function GetAllowedUserCommandList(ByVal tran As IServiceTransaction, ByVal group As Group, ByVal roleCommandType As String) As AllowedCommandList
    Sub Save(ByVal tran As IServiceTransaction, ByVal group As Group, ByVal cmdID As String, ByVal roleCommandType As String)

    Sub Delete(ByVal tran As IServiceTransaction, ByVal group As Group, ByVal roleCommandType As String)

End Interface
