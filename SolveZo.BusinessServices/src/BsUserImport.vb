Imports System
Imports System.Data
Imports Alnovik.BusinessServices
Imports Solvezo.BusinessObjects
''' <summary>
''' Bulk-imports users by copying each one into a DataTable and handing the whole table, with one
''' allowed group ID, to the provider in a single call.
''' </summary>
Public Class BsUserImport
    Inherits BusinessService

    Private _userList As User.List
    Private _allowedGroupID As Long

    Public Sub New(ByVal userlist As User.List, ByVal allowedGroupID As Long)
        _userList = userlist
        _allowedGroupID = allowedGroupID
    End Sub

    Protected Overrides Sub ExecuteTask(ByVal session As ServiceSession)
        ' The columns define the table shape that Import receives: the three flag columns are
        ' Int16 and the two ID columns Int64, so the values assigned below are stored in those
        ' types.
        Dim dtsource As DataTable = New DataTable()

        dtsource.Columns.Add("Username", GetType(System.String))
        dtsource.Columns.Add("Password", GetType(System.String))
        dtsource.Columns.Add("DisplayName", GetType(System.String))
        dtsource.Columns.Add("Email", GetType(System.String))
        dtsource.Columns.Add("PhoneNumber", GetType(System.String))
        dtsource.Columns.Add("Cellphone", GetType(System.String))
        dtsource.Columns.Add("Comments", GetType(System.String))
        dtsource.Columns.Add("EnableAutoLogin", GetType(System.Int16))
        dtsource.Columns.Add("EnableADSameLogon", GetType(System.Int16))
        dtsource.Columns.Add("IsSuperUser", GetType(System.Int16))
        dtsource.Columns.Add("DNPath", GetType(System.String))
        dtsource.Columns.Add("DefaultLocationID", GetType(System.Int64))
        dtsource.Columns.Add("DefaultGroupID", GetType(System.Int64))

        ' Each user becomes one row; DefaultLocation and DefaultGroup are dereferenced, so a user
        ' lacking either stops the import with an exception before any row reaches the provider.
        For Each user As User In _userList
            Dim drow As DataRow = dtsource.NewRow()

            drow("Username") = user.UserName
            drow("Password") = user.Password
            drow("DisplayName") = user.DisplayName
            drow("Email") = user.Email
            drow("PhoneNumber") = user.PhoneNumber
            drow("Cellphone") = user.CellPhone
            drow("Comments") = user.Comments
            drow("EnableAutoLogin") = user.Enableautologin
            drow("EnableADSameLogon") = user.EnableADSameLogon
            drow("IsSuperUser") = user.IsSuperUser
            drow("DNPath") = user.DNPath
            ' Only the numeric part of each ID is stored, e.g. a default location whose ID.Number
            ' is 12 gives DefaultLocationID 12.
            drow("DefaultLocationID") = user.DefaultLocation.ID.Number
            drow("DefaultGroupID") = user.DefaultGroup.ID.Number
            dtsource.Rows.Add(drow)
        Next
        ' AcceptChanges marks every added row as Unchanged before the table is passed on.
        dtsource.AcceptChanges()
        ' All rows go to the provider in one call, together with the allowed group ID.
        ServiceManager.CurrentProvider.User.Import(session.Transaction, dtsource, _allowedGroupID)
    End Sub

End Class
