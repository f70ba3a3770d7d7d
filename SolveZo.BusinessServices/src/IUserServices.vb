' Contract for user accounts: listing, a dictionary view, lookup by login name, saving, counting
' system users and importing rows from a DataTable with a group ID. Both Delete overloads take a
' ServiceSession rather than a transaction, one with a User and one with a string.
Imports Alnovik.BusinessServices

Imports SolveZo.BusinessObjects


Public Interface IUserServices
    Function GetList(ByVal tran As IServiceTransaction) As User.List
    Function GetSystemUserCount(ByVal tran As IServiceTransaction) As Integer
    Sub Delete(ByVal session As ServiceSession, ByVal user As User)
    Sub Delete(ByVal session As ServiceSession, ByVal boString As String)
    Function GetLoginUser(ByVal tran As IServiceTransaction, ByVal username As String) As User
    Sub Save(ByVal tran As IServiceTransaction, ByVal user As User)
    Function GetDictionary(ByVal tran As IServiceTransaction) As User.Dictionary
    Sub Import(ByVal tran As IServiceTransaction, ByVal dt As System.Data.DataTable, ByVal allowedGroupID As Long)
End Interface
