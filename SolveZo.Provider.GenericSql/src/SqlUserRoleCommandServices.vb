' Keeps per-user lists of role command ids in userrolecommand, each list tagged with a command
' type string. GetAllowedCommandList reads the live ids of one type, Delete soft-deletes all of a
' user's rows of one type, and Save adds one row. Save only adds, so rewriting a list of one type
' takes a Delete followed by one Save per id.
Imports System.Text
Imports Alnovik.BusinessServices
Imports Alnovik.Provider.GenericSql
Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices

Public Class SqlUserRoleCommandServices
    Implements IUserRoleCommandServices

    Private _provider As IDBProvider

    Public Sub New(ByVal provider As IDBProvider)
        _provider = provider

    End Sub

    Public Const TABLE_NAME As String = "userrolecommand"

    Public Const FIELD_USERID As String = "userid"
    Public Const FIELD_ROLECOMMANDID As String = "rolecommandid"
    Public Const FIELD_ROLECOMMANDTYPE As String = "rolecommandtype"

    ''' <summary>
    ''' Returns only rows not flagged deleted, filtered by both user and type.
    ''' </summary>
    Public Const QUERY_SELECT_LIST As String = "SELECT [rolecommandid] FROM [userrolecommand] WHERE [isrowdeleted]=0 AND [userid]=@userid AND [rolecommandtype]=@rolecommandtype"
    Public Const QUERY_INSERT As String = "INSERT INTO userrolecommand(userid, rolecommandid, rolecommandtype) VALUES (@userid, @rolecommandid, @rolecommandtype)"

    Public Sub Delete(ByVal tran As IServiceTransaction, ByVal user As User, ByVal roleCommandType As String) Implements IUserRoleCommandServices.Delete
        Dim cmdText As String = String.Empty
        ' Flags rows as deleted and marks them for sync instead of removing them; rows of other
        ' command types for the same user are left alone.
        cmdText = "UPDATE [userrolecommand] SET [isrowdeleted]=1, [needtosync]=1 WHERE [userid]=@userid AND [rolecommandtype]=@rolecommandtype"
        Dim cmd As New SqlTransactionCommand(tran, _provider, cmdText)
        cmd.AddNamedParameter("@userid", user.ID.Number)
        cmd.AddNamedParameter("@rolecommandtype", roleCommandType)
        cmd.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' Returns an empty list when the user has no live ids of that type; the query has no ORDER BY,
    ''' so the order of ids is not fixed.
    ''' </summary>
    Public Function GetAllowedCommandList(ByVal tran As IServiceTransaction, ByVal user As User, ByVal roleCommandType As String) As AllowedCommandList Implements IUserRoleCommandServices.GetAllowedCommandList
        Dim ret As New AllowedCommandList

        Dim cmd As New SqlTransactionCommand(tran, _provider, QUERY_SELECT_LIST)
        cmd.AddNamedParameter(FIELD_USERID, user.ID.Number)
        cmd.AddNamedParameter("@rolecommandtype", roleCommandType)

        Dim reader As GenericSqlDataReader = cmd.ExecuteReader
        Using reader
            Dim cmdID As String = Nothing
            While reader.Read
                cmdID = reader.GetString(FIELD_ROLECOMMANDID)
                ret.Add(cmdID)
            End While
        End Using

        Return ret
    End Function

    ''' <summary>
    ''' Inserts one row; no check is made for an id already present for that user and type.
    ''' </summary>
    Public Sub Save(ByVal tran As IServiceTransaction, ByVal user As User, ByVal cmdID As String, ByVal roleCommandType As String) Implements IUserRoleCommandServices.Save
        Dim cmd As New SqlTransactionCommand(tran, _provider, QUERY_INSERT)
        cmd.AddNamedParameter(FIELD_USERID, user.ID.Number)
        cmd.AddNamedParameter(FIELD_ROLECOMMANDID, cmdID)
        cmd.AddNamedParameter(FIELD_ROLECOMMANDTYPE, roleCommandType)
        cmd.ExecuteNonQuery()
    End Sub
End Class
