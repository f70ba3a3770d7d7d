' Stores which command ids a group may use, kept apart by a role command type, in the
' grouprolecommand table. Each method runs one command on the caller's transaction. Save inserts
' one id, Delete soft-deletes every row for one group and type, and GetAllowedUserCommandList
' reads back the ids of non-deleted rows for that same group and type.
Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices
Imports Alnovik.BusinessServices
Imports Alnovik.Provider.GenericSql

Public Class SqlGroupRoleCommandServices
    Implements IGroupRoleCommandServices

    Private _provider As IDBProvider

    Public Const TABLE_NAME As String = "grouprolecommand"
    Public Const FIELD_GROUPID As String = "groupid"
    Public Const FIELD_ROLECOMMANDID As String = "rolecommandid"
    Public Const FIELD_ROLECOMMANDTYPE As String = "rolecommandtype"

    ''' <summary>
    ''' Filters on both group and type, so ids saved under another type for the same group never
    ''' show up here.
    ''' </summary>
    Public Const QUERY_SELECT_LIST As String = "SELECT [rolecommandid] FROM [grouprolecommand] WHERE [isrowdeleted]=0 AND groupid=@groupid AND rolecommandtype=@rolecommandtype"
    Public Const QUERY_INSERT As String = "INSERT INTO grouprolecommand(groupid, rolecommandid, rolecommandtype) VALUES (@groupid, @rolecommandid, @rolecommandtype)"

    Public Sub New(ByVal provider As IDBProvider)
        _provider = provider
    End Sub

    Public Sub Delete(ByVal tran As IServiceTransaction, ByVal group As Group, ByVal roleCommandType As String) Implements IGroupRoleCommandServices.Delete
        Dim query As String = String.Empty

        ' Flags rows rather than removing them. Only rows of the given type are touched, so other
        ' types kept for the group survive.
        query = "UPDATE [grouprolecommand] SET [isrowdeleted]=1, [needtosync]=1 WHERE groupid=@groupid AND rolecommandtype=@rolecommandtype"

        Dim cmd As New SqlTransactionCommand(tran, _provider, query)
        cmd.AddNamedParameter("@groupid", group.ID.Number)
        cmd.AddNamedParameter("@rolecommandtype", roleCommandType)
        cmd.ExecuteNonQuery()
    End Sub

    Public Function GetAllowedUserCommandList(ByVal tran As IServiceTransaction, ByVal group As Group, ByVal roleCommandType As String) As AllowedCommandList Implements IGroupRoleCommandServices.GetAllowedUserCommandList
        ' Holds command ids as the strings stored in the table; it stays empty when nothing
        ' matches.
        Dim allowedCmdIDList As New AllowedCommandList
        Dim cmd As New SqlTransactionCommand(tran, _provider, QUERY_SELECT_LIST)
        cmd.AddNamedParameter(FIELD_GROUPID, group.ID.Number)
        cmd.AddNamedParameter("@rolecommandtype", roleCommandType)
        Dim dr As GenericSqlDataReader = cmd.ExecuteReader
        Using dr
            While dr.Read
                Dim cmdID As String = Nothing
                cmdID = dr.GetString(FIELD_ROLECOMMANDID)
                allowedCmdIDList.Add(cmdID)
            End While
        End Using

        Return allowedCmdIDList
    End Function

    Public Sub Save(ByVal tran As IServiceTransaction, ByVal group As Group, ByVal cmdID As String, ByVal roleCommandType As String) Implements IGroupRoleCommandServices.Save
        ' Adds one row per call with no duplicate check, so the same id saved twice is returned
        ' twice by the list query.
        Dim cmd As New SqlTransactionCommand(tran, _provider, QUERY_INSERT)
        cmd.AddNamedParameter(FIELD_GROUPID, group.ID.Number)
        cmd.AddNamedParameter(FIELD_ROLECOMMANDID, cmdID)
        cmd.AddNamedParameter(FIELD_ROLECOMMANDTYPE, roleCommandType)
        cmd.ExecuteNonQuery()
    End Sub
End Class
