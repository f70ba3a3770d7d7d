' Declares the location contract, including a GetCount that returns a number without loading the
' list. Reads and Save take an IServiceTransaction, while both Delete overloads take a
' ServiceSession, one by object and one by a string form.
Imports SolveZo.BusinessObjects
Imports System.Data.SqlClient
Imports Alnovik.BusinessServices

Partial Public Interface ILocationServices
    Function [Get](ByVal tran As IServiceTransaction, ByVal locationID As Long) As Location
    Function GetList(ByVal tran As IServiceTransaction) As Location.List
    Function GetCount(ByVal tran As IServiceTransaction) As Integer
    Sub Save(ByVal tran As IServiceTransaction, ByVal location As Location)
    Sub Delete(ByVal session As ServiceSession, ByVal location As Location)
    Sub Delete(ByVal session As ServiceSession, ByVal boString As String)
    Function GetDictionary(ByVal tran As IServiceTransaction) As Location.Dictionary


End Interface
