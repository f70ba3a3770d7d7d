' Declares the group contract. Reads, Save and SaveAll run inside a caller's IServiceTransaction,
' while both Delete overloads take a ServiceSession instead.
Imports SolveZo.BusinessObjects
Imports System.Data.SqlClient
Imports Alnovik.BusinessServices

Partial Public Interface IGroupServices
    Function [Get](ByVal tran As IServiceTransaction, ByVal groupID As Long) As Group
    Function GetList(ByVal tran As IServiceTransaction) As Group.List
    Sub Save(ByVal tran As IServiceTransaction, ByVal group As Group)
    Sub Delete(ByVal session As ServiceSession, ByVal group As Group)
    ''' <summary>
    ''' Deletes from a string form of the group rather than the object.
    ''' </summary>
    Sub Delete(ByVal session As ServiceSession, ByVal boString As String)
    ''' <summary>
    ''' Saves the group together with its AllowedUserList in the same transaction, so both can
    ''' commit or roll back as one.
    ''' </summary>
    Sub SaveAll(ByVal tran As IServiceTransaction, ByVal group As Group, ByVal AllowedUser As AllowedUserList)
    Function GetDictionary(ByVal tran As IServiceTransaction) As Group.Dictionary
End Interface
