' Stores and loads user accounts in the [user] table through transaction-bound SQL commands. Save
' encrypts the password with Crpthlp before writing, and the private GetList applies
' Crpthlp.Decrypt on read. That private GetList is the single reader path shared by the public
' GetList, GetLoginUser and GetDictionary, which differ only in the command they pass in. After
' reading, it swaps each user's default location and group stubs for full objects taken from
' dictionaries fetched by separate business services. Delete soft-deletes users together with
' their userrolecommand, userlocation and usergroup rows; the login and count queries share one
' eligibility rule.
Imports Alnovik.BusinessServices.Crpthlp
Imports Alnovik.BusinessServices
Imports Alnovik.Provider.GenericSQL

Public Class SqlUserServices
    Implements BusinessServices.IUserServices

    ''' <summary>
    ''' Bracketed because USER is a reserved word in T-SQL.
    ''' </summary>
    Public Const TABLE_NAME As String = "[user]"

    Public Const FIELD_DISPLAYNAME As String = "displayname"
    Public Const FIELD_PHONENUMBER As String = "phonenumber"
    Public Const FIELD_CELLPHONE As String = "cellphone"
    Public Const FIELD_EMAIL As String = "email"
    Public Const FIELD_USERNAME As String = "username"
    Public Const FIELD_PASSWORD As String = "password"
    Public Const FIELD_COMMENTS As String = "comments"
    Public Const FIELD_ENABLEAUTOLOGIN As String = "enableautologin"
    Public Const FIELD_ENABLEADSAMELOGON As String = "enableadsamelogon"
    Public Const FIELD_DNPATH As String = "dnpath"
    Public Const FIELD_ISSUPERUSER As String = "issuperuser"
    Public Const FIELD_DEFAULTLOCATIONID As String = "defaultlocationid"
    Public Const FIELD_DEFAULTGROUPID As String = "defaultgroupid"

    Private sqlCollation As String = "COLLATE Latin1_General_CS_AS"

    ''' <summary>
    ''' Database provider used by every command here; it is set once in the constructor.
    ''' </summary>
    Private _provider As IDBProvider

    Public Sub New(ByVal provider As IDBProvider)
        _provider = provider
    End Sub

    Public Sub Delete(ByVal session As ServiceSession, ByVal user As BusinessObjects.User) Implements BusinessServices.IUserServices.Delete
        ' Delegates to the string overload with a single id; for example, 42 becomes "42".
        Delete(session, user.ID.Number.ToString())
    End Sub

    Public Sub Delete(ByVal session As ServiceSession, ByVal boString As String) Implements BusinessServices.IUserServices.Delete

        Dim sql As String = String.Empty

        ' An empty string means no filter: every row in all four tables is flagged deleted and
        ' marked for sync.
        If boString = String.Empty Then
            sql = String.Format("{0} UPDATE [user] SET [isrowdeleted]=1, [needtosync]=1;", sql + System.Environment.NewLine)
            sql = String.Format("{0} UPDATE [userrolecommand] SET [isrowdeleted]=1, [needtosync]=1;", sql + System.Environment.NewLine)
            sql = String.Format("{0} UPDATE [userlocation] SET [isrowdeleted]=1, [needtosync]=1;", sql + System.Environment.NewLine)
            sql = String.Format("{0} UPDATE [usergroup] SET [isrowdeleted]=1, [needtosync]=1;", sql + System.Environment.NewLine)
        Else
            Dim ids As New List(Of String)
            ' Keeps only the comma-separated parts that parse as Long and rewrites each from its
            ' parsed value, so only digits and commas reach the concatenated IN lists; for
            ' example, " 5, x ,07" becomes "5,7".
            For Each part As String In boString.Split(","c)
                Dim id As Long
                If Long.TryParse(part.Trim(), id) Then ids.Add(id.ToString())
            Next
            boString = String.Join(",", ids)

            ' Each UPDATE is appended on a new line ending in a semicolon, building one batch that
            ' flags the users and their role command, location and group links together.
            sql = String.Format("{0} UPDATE [user] SET [isrowdeleted]=1, [needtosync]=1 WHERE id IN(", sql + System.Environment.NewLine) & boString & ");"
            sql = String.Format("{0} UPDATE [userrolecommand] SET [isrowdeleted]=1, [needtosync]=1 WHERE userid IN(", sql + System.Environment.NewLine) & boString & ");"
            sql = String.Format("{0} UPDATE [userlocation] SET [isrowdeleted]=1, [needtosync]=1 WHERE userid IN(", sql + System.Environment.NewLine) & boString & ");"
            sql = String.Format("{0} UPDATE [usergroup] SET [isrowdeleted]=1, [needtosync]=1 WHERE userid IN(", sql + System.Environment.NewLine) & boString & ");"
        End If


        ' The whole batch runs as one command inside the session's transaction.
        Dim cmd As New SqlTransactionCommand(session.Transaction, _provider)
        cmd.QueryText = sql
        cmd.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' Hands the user and table name to SqlSaveBOCommand, which decides how the row is written;
    ''' only the column values are supplied here. DefaultLocation and DefaultGroup are dereferenced,
    ''' so both must be set.
    ''' </summary>
    Public Sub Save(ByVal tran As IServiceTransaction, ByVal user As BusinessObjects.User) Implements BusinessServices.IUserServices.Save
        Dim cmd As New SqlSaveBOCommand(tran, _provider, user, TABLE_NAME)
        cmd.AddNamedParameter(FIELD_DISPLAYNAME, user.DisplayName)
        cmd.AddNamedParameter(FIELD_PHONENUMBER, user.PhoneNumber)
        cmd.AddNamedParameter(FIELD_CELLPHONE, user.CellPhone)
        cmd.AddNamedParameter(FIELD_EMAIL, user.Email)
        cmd.AddNamedParameter(FIELD_USERNAME, user.UserName)

        ' The password column receives the encrypted form returned by Crpthlp.Encrypt rather than
        ' the text on the user object.
        Dim pwd As String = Crpthlp.Encrypt(user.Password, "YOUR_ENCRYPTION_KEY")
        cmd.AddNamedParameter(FIELD_PASSWORD, pwd)

        cmd.AddNamedParameter(FIELD_COMMENTS, user.Comments)
        cmd.AddNamedParameter(FIELD_ENABLEAUTOLOGIN, user.Enableautologin)
        cmd.AddNamedParameter(FIELD_ENABLEADSAMELOGON, user.EnableADSameLogon)
        cmd.AddNamedParameter(FIELD_DNPATH, user.DNPath)
        cmd.AddNamedParameter(FIELD_ISSUPERUSER, user.IsSuperUser)
        cmd.AddNamedParameter(FIELD_DEFAULTLOCATIONID, user.DefaultLocation.ID.Number)
        cmd.AddNamedParameter(FIELD_DEFAULTGROUPID, user.DefaultGroup.ID.Number)
        ' Every save flags the row for sync, the same needtosync flag the deletes set.
        cmd.AddNamedParameter("needtosync", 1, DbType.Int16)

        cmd.Execute()
    End Sub

#Region "QUERIES"

    ''' <summary>
    ''' Returns all live users ordered by display name, with default location and group resolved
    ''' through the shared reader below.
    ''' </summary>
    Public Function GetList(ByVal tran As IServiceTransaction) As BusinessObjects.User.List Implements BusinessServices.IUserServices.GetList
        Dim cmd As New SqlTransactionCommand(tran, _provider)
        cmd.QueryText = BuildSelectListQuery()
        Return GetList(tran, cmd)
    End Function

    ''' <summary>
    ''' Shared reader: runs cmd, expects the column set named in BuildSelectListQuery (the login
    ''' query selects the same set), and builds one User per row.
    ''' </summary>
    Private Function GetList(ByVal tran As IServiceTransaction, ByVal cmd As SqlTransactionCommand) As BusinessObjects.User.List

        Dim list As New BusinessObjects.User.List

        Using sdr As GenericSqlDataReader = cmd.ExecuteReader

            Dim obj As BusinessObjects.User = Nothing
            Do While sdr.Read
                obj = New BusinessObjects.User
                obj.ID.Number = sdr.GetInt64("id")
                obj.ID.UniqueGUID = sdr.GetGuid("uniqueGUID")
                obj.DisplayName = sdr.GetString(FIELD_DISPLAYNAME)
                obj.PhoneNumber = sdr.GetString(FIELD_PHONENUMBER)
                obj.CellPhone = sdr.GetString(FIELD_CELLPHONE)
                obj.Email = sdr.GetString(FIELD_EMAIL)
                obj.UserName = sdr.GetString(FIELD_USERNAME)

                Dim encPwd As String = sdr.GetString(FIELD_PASSWORD)
                Dim pwd As String = Crpthlp.Decrypt(encPwd, "")
                obj.Password = pwd

                obj.Comments = sdr.GetString(FIELD_COMMENTS)
                obj.Enableautologin = sdr.GetInt16Boolean(FIELD_ENABLEAUTOLOGIN)
                obj.EnableADSameLogon = sdr.GetInt16Boolean(FIELD_ENABLEADSAMELOGON)
                obj.DNPath = sdr.GetString(FIELD_DNPATH)
                obj.IsSuperUser = sdr.GetInt16Boolean(FIELD_ISSUPERUSER)
                ' Only the IDs of the default location and group are known here; the full objects
                ' are filled in after the reader closes.
                obj.DefaultLocation.ID.Number = sdr.GetInt64(FIELD_DEFAULTLOCATIONID)
                obj.DefaultGroup.ID.Number = sdr.GetInt64(FIELD_DEFAULTGROUPID)
                list.Add(obj)
            Loop

        End Using

        ' The location dictionary is fetched through a business service after the reader is
        ' disposed, once per call regardless of how many users were read.
        Dim locationServices As New BusinessServices.BsLocationGetDictionary
        locationServices.Execute()

        Dim locationDic As BusinessObjects.Location.Dictionary = locationServices.Result

        For Each user As BusinessObjects.User In list
            ' ContainsKey guards the lookup because a miss in TryGetValue would write Nothing back
            ' through the ByRef property, losing the stub and its ID; with the guard, an unknown
            ' location id leaves the stub in place.
            If locationDic.ContainsKey(user.DefaultLocation.ID.Number) Then
                locationDic.TryGetValue(user.DefaultLocation.ID.Number, user.DefaultLocation)
            End If
        Next

        ' Same replacement for default groups; for example, a user with defaultgroupid 3 gets the
        ' dictionary's group 3 if that key is present.
        Dim groupServices As New BusinessServices.BsGroupGetDictionary
        groupServices.Execute()

        Dim groupDic As BusinessObjects.Group.Dictionary = groupServices.Result

        For Each user As BusinessObjects.User In list
            If groupDic.ContainsKey(user.DefaultGroup.ID.Number) Then
                groupDic.TryGetValue(user.DefaultGroup.ID.Number, user.DefaultGroup)
            End If
        Next


        Return list
    End Function

    ''' <summary>
    ''' Finds an eligible user by exact username and returns the first row, or Nothing when no user
    ''' qualifies.
    ''' </summary>
    Public Function GetLoginUser(ByVal tran As IServiceTransaction, ByVal username As String) As BusinessObjects.User Implements BusinessServices.IUserServices.GetLoginUser
        Dim sql As String = String.Empty
        ' Eligible means not deleted and either a superuser or a member of at least one live group
        ' whose ismobileuseronly is not 1, with NULL counting as 0. The selected columns match
        ' what GetList reads.
        sql = "SELECT [id],
										 [uniqueGUID],
										 [email],
										 [phonenumber],
										 [cellphone],
										 [username],
										 [password],
										 [displayname],
										 [comments],
										 [enableautologin],
										 [enableadsamelogon],
										 [dnpath],
										 [issuperuser],
										 [defaultlocationid],
										 [defaultgroupid]
						  	FROM [user] 
							 WHERE [isrowdeleted] = 0 
                 AND [username] = @username
								 AND ([user].[issuperuser] = 1 
										  --OR EXISTS (SELECT [userid] FROM [usergroup] 
														--INNER JOIN [grouprolecommand] ON [grouprolecommand].[groupid] = [usergroup].[groupid]
																--WHERE [usergroup].[userid] = [user].[id]
															--AND NOT [grouprolecommand].[rolecommandtype] = '__mobile')
                      
                      OR EXISTS (SELECT [userid] FROM [usergroup] 
														INNER JOIN [group] ON [group].[id] = [usergroup].[groupid]
																WHERE [usergroup].[userid] = [user].[id]
															AND [usergroup].[isrowdeleted] = 0 AND [group].[isrowdeleted] = 0
															AND NOT isnull([group].[ismobileuseronly],0) = 1)

										  --OR EXISTS (SELECT [userid] FROM [userrolecommand] 
                                  --WHERE [userrolecommand].[userid] = [user].[id] 
																	--AND NOT [userrolecommand].[rolecommandtype] = '__mobile')
									   )"


        Dim cmd As New SqlTransactionCommand(tran, _provider, sql)
        cmd.AddNamedParameter("@username", username)

        Dim list As New BusinessObjects.User.List
        list = GetList(tran, cmd)
        ' If several live rows share the username, the first one the database returns wins, as the
        ' query sets no order.
        If list.Count > 0 Then
            Return list(0)
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Builds the select for all live users, ordered by displayname; the field list must stay in
    ''' step with the columns GetList reads.
    ''' </summary>
    Private Function BuildSelectListQuery() As String
        Dim query As New Alnovik.Provider.GenericSQL.SqlQuerySelectBuilder(TABLE_NAME, 0)
        query.AddSelectField("id")
        query.AddSelectField("uniqueGUID")
        query.AddSelectField(FIELD_DISPLAYNAME)
        query.AddSelectField(FIELD_PHONENUMBER)
        query.AddSelectField(FIELD_CELLPHONE)
        query.AddSelectField(FIELD_EMAIL)
        query.AddSelectField(FIELD_USERNAME)
        query.AddSelectField(FIELD_PASSWORD)
        query.AddSelectField(FIELD_COMMENTS)
        query.AddSelectField(FIELD_ENABLEAUTOLOGIN)
        query.AddSelectField(FIELD_ENABLEADSAMELOGON)
        query.AddSelectField(FIELD_DNPATH)
        query.AddSelectField(FIELD_ISSUPERUSER)
        query.AddSelectField(FIELD_DEFAULTLOCATIONID)
        query.AddSelectField(FIELD_DEFAULTGROUPID)
        query.SetOrderBy(FIELD_DISPLAYNAME, True)
        query.AddWhereClause(String.Format("{0} = 0", "isrowdeleted"))
        Return query.BuildSelectQuery
    End Function

    ''' <summary>
    ''' Indexes all live users by ID.Number, reusing the same query and reader as GetList.
    ''' </summary>
    Public Function GetDictionary(ByVal tran As IServiceTransaction) As BusinessObjects.User.Dictionary Implements BusinessServices.IUserServices.GetDictionary
        Dim usersById As New BusinessObjects.User.Dictionary

        Dim cmd As New SqlTransactionCommand(tran, _provider, BuildSelectListQuery)

        Dim users As BusinessObjects.User.List = GetList(tran, cmd)
        For Each obj As BusinessObjects.User In users
            usersById.Add(obj.ID.Number, obj)
        Next

        Return usersById
    End Function

    ''' <summary>
    ''' Passes the whole DataTable to the usp_user_import stored procedure as a table-valued
    ''' parameter of type UserImportUDT, with the group id alongside; the table's columns must match
    ''' that type.
    ''' </summary>
    Public Sub Import(ByVal tran As IServiceTransaction, ByVal dt As System.Data.DataTable, ByVal allowedGroupID As Long) Implements BusinessServices.IUserServices.Import
        Dim cmd As New SqlTransactionCommand(tran, _provider, "[usp_user_import]")
        cmd.AddTableValueParameter("@UserUDT", dt, "UserImportUDT")
        cmd.AddNamedParameter("@GroupID", allowedGroupID)
        cmd.ExecuteStoreProcedure()
    End Sub

    ''' <summary>
    ''' Counts users that meet the same eligibility rule as GetLoginUser, without the username
    ''' filter.
    ''' </summary>
    Public Function GetSystemUserCount(ByVal tran As IServiceTransaction) As Integer Implements BusinessServices.IUserServices.GetSystemUserCount
        Dim sql As String = String.Empty
        sql = "SELECT COUNT([id])
						  	FROM [user] 
							 WHERE [isrowdeleted] = 0 
								 AND ([user].[issuperuser] = 1 
										  --OR EXISTS (SELECT [userid] FROM [usergroup] 
														--INNER JOIN [grouprolecommand] ON [grouprolecommand].[groupid] = [usergroup].[groupid]
																 --WHERE [usergroup].[userid] = [user].[id]
                                   --AND [usergroup].[isrowdeleted] = 0
                                   --AND [grouprolecommand].[isrowdeleted] = 0
															     --AND NOT [grouprolecommand].[rolecommandtype] = '__mobile')
                       
                      OR EXISTS (SELECT [userid] FROM [usergroup] 
														INNER JOIN [group] ON [group].[id] = [usergroup].[groupid]
																 WHERE [usergroup].[userid] = [user].[id]
                                   AND [usergroup].[isrowdeleted] = 0
                                   AND [group].[isrowdeleted] = 0
															     AND NOT isnull([group].[ismobileuseronly],0) = 1)

										  --OR EXISTS (SELECT [userid] FROM [userrolecommand] 
                                  --WHERE [userrolecommand].[userid] = [user].[id] 
                                    --AND [userrolecommand].[isrowdeleted] = 0
																		--AND NOT [userrolecommand].[rolecommandtype] = '__mobile')
									   )"

        Dim cmd As New SqlTransactionCommand(tran, _provider, sql)
        Return cmd.ExecuteScalarInt32(0)
    End Function

#End Region
End Class
