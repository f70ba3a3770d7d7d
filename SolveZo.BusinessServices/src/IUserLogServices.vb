' Contract for user log entries: saving one entry and listing them inside a transaction.
Imports Alnovik.BusinessServices

Imports SolveZo.BusinessObjects

Public Interface IUserLogServices
    Function GetList(ByVal tran As IServiceTransaction) As UserLog.List
    Sub Save(ByVal tran As IServiceTransaction, userLog As UserLog)
End Interface
