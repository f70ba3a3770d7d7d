' Manages the usergroup table, which links users to groups, and reads those links in both
' directions. Reads join usergroup with [group] or [user] and keep only rows where neither side is
' flagged deleted. Deletes are soft, setting isrowdeleted and needtosync, and Save adds one link
' row. All commands run in the transaction passed in, with ids sent as parameters.
Imports System.Text
Imports Alnovik.BusinessServices
Imports Alnovik.Provider.GenericSql
Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices

Public Class SqlUserGroupServices
    Implements IUserGroupServices

    Private _provider As IDBProvider

    Public Sub New(ByVal provider As IDBProvider)
        _provider = provider
    End Sub

    Public Const TABLE_NAME As String = "usergroup"

    Public Const FIELD_USERID As String = "userid"
    Public Const FIELD_GROUPID As String = "groupid"


    Public Const QUERY_SELECT_GROUP_LIST As String = "SELECT [group].id, groupName,[group].enableautologin,[group].enableadsamelogon FROM [group], [usergroup] WHERE [group].[isrowdeleted]=0 AND [usergroup].[isrowdeleted]=0 AND [group].id=[usergroup].groupid AND [usergroup].userid =@userid"
    Public Const QUERY_SELECT_USER_LIST As String = "SELECT [user].id, displayname, phonenumber, cellphone, email, username, password, comments, enableautologin, issuperuser, defaultlocationid  FROM [user], [usergroup] WHERE [user].[isrowdeleted]=0 AND [usergroup].[isrowdeleted]=0 AND [usergroup].userid=[user].id AND [usergroup].groupid=@groupid "
    Public Const QUERY_INSERT As String = "INSERT INTO usergroup (userid,groupid) VALUES (@userid, @groupid)"

    Public Sub DeleteByGroup(ByVal tran As IServiceTransaction, ByVal group As Group) Implements IUserGroupServices.DeleteByGroup
        Dim cmdText As String = String.Empty
        cmdText = "UPDATE usergroup SET [isrowdeleted]=1, [needtosync]=1 WHERE groupid=@groupid"
        Dim cmd As New SqlTransactionCommand(tran, _provider, cmdText)
        ' Soft-deletes every link of this group; the users and the group row themselves are not
        ' changed.
        cmd.AddNamedParameter("@groupid", group.ID.Number)
        cmd.ExecuteNonQuery()
    End Sub

    Public Sub DeleteByUser(ByVal tran As IServiceTransaction, ByVal user As User) Implements IUserGroupServices.DeleteByUser
        Dim cmdText As String = String.Empty
        cmdText = "UPDATE [usergroup] SET [isrowdeleted]=1, [needtosync]=1 WHERE [userid]=@userid"
        Dim cmd As New SqlTransactionCommand(tran, _provider, cmdText)
        ' Soft-deletes every group link of this user; the rows stay in the table with
        ' needtosync=1.
        cmd.AddNamedParameter("@userid", user.ID.Number)
        cmd.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' Returns the live groups the user belongs to, with id, name and the two login flags;
    ''' ismobileuseronly is not selected, so it is not set on these Group objects.
    ''' </summary>
    Public Function GetAllowedGroupList(ByVal tran As IServiceTransaction, ByVal user As User) As AllowedGroupList Implements IUserGroupServices.GetAllowedGroupList
        Dim ret As New AllowedGroupList

        Dim cmd As New SqlTransactionCommand(tran, _provider, QUERY_SELECT_GROUP_LIST)
        cmd.AddNamedParameter(FIELD_USERID, user.ID.Number)

        Dim reader As GenericSqlDataReader = cmd.ExecuteReader
        Using reader
            Dim group As Group = Nothing
            While reader.Read
                group = New Group
                group.ID.Number = reader.GetInt64("id")
                group.GroupName = reader.GetString("GroupName")
                group.Enableautologin = reader.GetInt16("enableautologin")
                group.EnableADSameLogon = reader.GetInt16("enableadsamelogon")
                ret.Add(group)
            End While
        End Using
        Return ret
    End Function

    ''' <summary>
    ''' Returns the live users linked to the group; the two flags are stored as small integers and
    ''' turned into Booleans by GetInt16Boolean.
    ''' </summary>
    Public Function GetAllowedUserList(ByVal tran As IServiceTransaction, ByVal group As Group) As AllowedUserList Implements IUserGroupServices.GetAllowedUserList

        Dim ret As New AllowedUserList

        Dim cmd As New SqlTransactionCommand(tran, _provider, QUERY_SELECT_USER_LIST)
        cmd.AddNamedParameter(FIELD_GROUPID, group.ID.Number)

        Dim reader As GenericSqlDataReader = cmd.ExecuteReader()
        Using reader
            Dim user As User = Nothing
            While reader.Read
                user = New User
                user.ID.Number = reader.GetInt64("id")
                user.DisplayName = reader.GetString("displayname")
                user.Email = reader.GetString("email")
                user.PhoneNumber = reader.GetString("phonenumber")
                user.CellPhone = reader.GetString("cellphone")
                user.UserName = reader.GetString("username")
                user.Password = reader.GetString("password")
                user.Comments = reader.GetString("comments")
                user.Enableautologin = reader.GetInt16Boolean("enableautologin")
                user.IsSuperUser = reader.GetInt16Boolean("issuperuser")
                ret.Add(user)
            End While
        End Using

        Return ret
    End Function

    ''' <summary>
    ''' Inserts one new link row without checking for an existing one, so a pair that is already
    ''' linked is sent to the database again as is.
    ''' </summary>
    Public Sub Save(ByVal tran As IServiceTransaction, ByVal user As User, ByVal group As Group) Implements IUserGroupServices.Save
        Dim cmd As New SqlTransactionCommand(tran, _provider, QUERY_INSERT)
        cmd.AddNamedParameter(FIELD_GROUPID, group.ID.Number)
        cmd.AddNamedParameter(FIELD_USERID, user.ID.Number)
        cmd.ExecuteNonQuery()
    End Sub

End Class
