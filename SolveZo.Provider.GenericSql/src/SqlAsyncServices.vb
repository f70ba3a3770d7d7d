' Exchanges row changes between the local SQL database and a cloud sync service by means of two
' flag columns on each synced table: needtosync marks rows still to be sent, and isrowdeleted
' marks soft deletes. A sync run is gated by NeedToSync, which claims the 'cloudsync' row of
' xmlconfigdata, and is released by SyncFinish. In between, GetChangedDataTable reads batches of
' flagged rows per table into DataTables, UpdateSyncTable and UpdateSyncRowVersion pass DataTables
' to stored procedures as table-valued parameters, and GetLastSyncRowVersion reads one version
' number per table. Other xmlconfigdata rows hold the API address, batch size and version values,
' while CleanupTable purges soft-deleted rows and ResetAsync flags every row to be sent again.
' Every statement runs inside the caller's transaction through the one provider given to the
' constructor.
Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices
Imports Alnovik.Provider.GenericSql
Imports Alnovik.BusinessServices
Imports System.Data
''' <summary>
''' Implements IAsyncServices with SQL text and stored procedures. It keeps no state between calls
''' other than the provider, so each method depends only on its arguments and the database contents.
''' </summary>
Public Class SqlAsyncServices
    Implements IAsyncServices
    ''' <summary>
    ''' Passed, together with the caller's IServiceTransaction, to every SqlTransactionCommand built
    ''' here, so all statements share the caller's connection and transaction.
    ''' </summary>
    Private _provider As IDBProvider

    Public Sub New(ByVal provider As IDBProvider)
        _provider = provider
    End Sub

    ''' <summary>
    ''' Column names spelled the same as the bracketed literals in the SQL below. ResetAsync builds
    ''' its statements from FIELD_NEEDTOSYNC, so renaming that column means changing both this
    ''' constant and the literal text in the other queries.
    ''' </summary>
    Public Const FIELD_ISROWDELETED As String = "isrowdeleted"
    Public Const FIELD_NEEDTOSYNC As String = "needtosync"
    Public Const FIELD_SYNCROWVERSION As String = "syncrowversion"

    ''' <summary>
    ''' Builds one multi-statement batch and runs it with a single ExecuteNonQuery. When
    ''' cloudConnected is True, a soft-deleted row is removed only once its needtosync is 0, so a
    ''' deletion still waiting to be sent survives until a later call. When it is False, every
    ''' soft-deleted row is removed at once.
    ''' </summary>
    Public Sub CleanupTable(tran As IServiceTransaction, cloudConnected As Boolean) Implements IAsyncServices.CleanupTable
        ' Suffix appended to each WHERE clause. For example, with cloudConnected True the location
        ' statement becomes "WHERE [isrowdeleted]=1 AND [needtosync]=0".
        Dim del As String = String.Empty
        If (cloudConnected = True) Then
            del = " AND [needtosync]=0"
        End If

        Dim cmdText As String = String.Empty
        ' Each step formats the text collected so far into {0}, followed by a newline, and appends
        ' one more statement. The batch therefore grows in the order written, and later statements
        ' see the effects of earlier ones.
        cmdText = String.Format(" {0} 
                DELETE FROM [location]
                WHERE [isrowdeleted]=1 {1};", cmdText & Environment.NewLine, del)
        cmdText = String.Format(" {0}
               DELETE FROM [user]
               WHERE [isrowdeleted]=1 {1};", cmdText & Environment.NewLine, del)
        cmdText = String.Format(" {0}
               DELETE FROM [host]
               WHERE [isrowdeleted]=1 {1};", cmdText & Environment.NewLine, del)
        cmdText = String.Format(" {0}
               DELETE FROM [visitor]
               WHERE [isrowdeleted]=1 {1};", cmdText & Environment.NewLine, del)
        cmdText = String.Format(" {0}
               DELETE FROM [visitoccasion]
               WHERE [isrowdeleted]=1 {1};", cmdText & Environment.NewLine, del)
        cmdText = String.Format(" {0}
               DELETE FROM [group]
               WHERE [isrowdeleted]=1 {1};", cmdText & Environment.NewLine, del)
        cmdText = String.Format(" {0}
               DELETE FROM [grouplocation]
               WHERE [isrowdeleted]=1 {1};", cmdText & Environment.NewLine, del)
        cmdText = String.Format(" {0}
               DELETE FROM [grouprolecommand]
               WHERE [isrowdeleted]=1 {1};", cmdText & Environment.NewLine, del)
        cmdText = String.Format(" {0}
               DELETE FROM [usergroup]
               WHERE [isrowdeleted]=1 {1};", cmdText & Environment.NewLine, del)
        cmdText = String.Format(" {0}
               DELETE FROM [userlocation]
               WHERE [isrowdeleted]=1 {1};", cmdText & Environment.NewLine, del)
        cmdText = String.Format(" {0}
               DELETE FROM [userrolecommand]
               WHERE [isrowdeleted]=1 {1};", cmdText & Environment.NewLine, del)
        ' Runs after visitoccasion has already been purged, so this matches only visit occasions
        ' that are soft-deleted but were kept back by the needtosync suffix. The history rows of
        ' those occasions go now, even though the occasions themselves stay.
        cmdText = String.Format(" {0}
               DELETE FROM [visitoccasionhistory] WHERE EXISTS (SELECT id FROM [visitoccasion] WHERE [visitoccasion].[id] = [visitoccasionhistory].[visitoccasionid] AND [visitoccasion].[isrowdeleted]=1);", cmdText & Environment.NewLine)
        ' Removes history rows whose visit occasion no longer exists at all, including those whose
        ' occasion was deleted earlier in this same batch.
        cmdText = String.Format(" {0}
               DELETE FROM [visitoccasionhistory] WHERE NOT EXISTS (SELECT 1 FROM [visitoccasion] WHERE [visitoccasion].[id] = [visitoccasionhistory].[visitoccasionid]);", cmdText & Environment.NewLine)

        ' Link rows whose parent group or user no longer exists are handled according to the mode.
        ' When connected, they are soft-deleted and flagged so the deletion is sent. They are not
        ' removed in this call, because the link-table deletes above have already run, so a later
        ' CleanupTable removes them once needtosync is back to 0. Offline, they are deleted
        ' outright.
        If (cloudConnected = True) Then
            cmdText = String.Format("{0}
              UPDATE [grouplocation] SET [isrowdeleted]=1, [needtosync]=1 WHERE NOT EXISTS(SELECT [id] FROM [group] WHERE [group].[id] = [grouplocation].[groupid]);
              UPDATE [grouprolecommand] SET [isrowdeleted]=1, [needtosync]=1 WHERE NOT EXISTS(SELECT [id] FROM [group] WHERE [group].[id] = [grouprolecommand].[groupid]);
              UPDATE [usergroup] SET [isrowdeleted]=1, [needtosync]=1 WHERE NOT EXISTS(SELECT [id] FROM [user] WHERE [user].[id] = [usergroup].[userid]);
              UPDATE [userlocation] SET [isrowdeleted]=1, [needtosync]=1 WHERE NOT EXISTS(SELECT [id] FROM [user] WHERE [user].[id] = [userlocation].[userid]);
              UPDATE [userrolecommand] SET [isrowdeleted]=1, [needtosync]=1 WHERE NOT EXISTS(SELECT [id] FROM [user] WHERE [user].[id] = [userrolecommand].[userid]);", cmdText & Environment.NewLine)
        Else
            cmdText = String.Format("{0}
              DELETE FROM [grouplocation] WHERE NOT EXISTS(SELECT [id] FROM [group] WHERE [group].[id] = [grouplocation].[groupid]);
              DELETE FROM [grouprolecommand] WHERE NOT EXISTS(SELECT [id] FROM [group] WHERE [group].[id] = [grouprolecommand].[groupid]);
              DELETE FROM [usergroup] WHERE NOT EXISTS(SELECT [id] FROM [user] WHERE [user].[id] = [usergroup].[userid]);
              DELETE FROM [userlocation] WHERE NOT EXISTS(SELECT [id] FROM [user] WHERE [user].[id] = [userlocation].[userid]);
              DELETE FROM [userrolecommand] WHERE NOT EXISTS(SELECT [id] FROM [user] WHERE [user].[id] = [userrolecommand].[userid]);", cmdText & Environment.NewLine)
        End If
        ' The question and survey tables are purged after the orphan handling, using the same del
        ' suffix. No orphan checks are made for them in this batch.
        cmdText = String.Format(" {0}
               DELETE FROM [question]
               WHERE [isrowdeleted]=1 {1};", cmdText & Environment.NewLine, del)
        cmdText = String.Format(" {0}
               DELETE FROM [survey]
               WHERE [isrowdeleted]=1 {1};", cmdText & Environment.NewLine, del)
        cmdText = String.Format(" {0}
               DELETE FROM [surveylocation]
               WHERE [isrowdeleted]=1 {1};", cmdText & Environment.NewLine, del)
        cmdText = String.Format(" {0}
               DELETE FROM [surveytoquestions]
               WHERE [isrowdeleted]=1 {1};", cmdText & Environment.NewLine, del)
        cmdText = String.Format(" {0}
               DELETE FROM [visitorsurveyhistory]
               WHERE [isrowdeleted]=1 {1};", cmdText & Environment.NewLine, del)

        Try
            Dim cmd As New SqlTransactionCommand(tran, _provider, cmdText)
            cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Acts as a time-based lease on the 'cloudsync' row and returns True only when this call's
    ''' UPDATE changed a row. The row is claimed if no claim is held (configparentkey is NULL) and
    ''' at least 10 seconds have passed since lastupdated, or in any case once 5 minutes have
    ''' passed. A claim writes a new GUID and the current time. Example: claimed at 12:00:00, a call
    ''' at 12:03:00 returns False, but one at 12:05:00 claims it again. Any exception also returns
    ''' False.
    ''' </summary>
    Public Function NeedToSync(tran As IServiceTransaction) As Boolean Implements IAsyncServices.NeedToSync
        Dim cmdText As String = String.Empty
        cmdText = " UPDATE [xmlconfigdata] " &
                "   Set [lastupdated] = GETDATE(), " &
                "       [configparentkey] = NEWID() " &
                " WHERE [configkey] ='cloudsync' AND " &
                "     (([configparentkey] Is Null AND DATEADD(second, 10, [lastupdated]) <= GETDATE()) OR " &
                "                                      DATEADD(minute, 5, [lastupdated]) <= GETDATE());"
        Try
            Dim cmd As New SqlTransactionCommand(tran, _provider, cmdText)
            Return (cmd.ExecuteNonQuery > 0)
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Releases the claim made by NeedToSync by setting configparentkey back to NULL. lastupdated
    ''' is left as it was, so the next NeedToSync succeeds once 10 seconds have passed since the
    ''' claim.
    ''' </summary>
    Public Sub SyncFinish(tran As IServiceTransaction) Implements IAsyncServices.SyncFinish
        Dim cmdText As String = String.Empty
        cmdText = " UPDATE [xmlconfigdata] " &
                "   SET [configparentkey] = NULL " &
                " WHERE [configkey] ='cloudsync';"
        Try
            Dim cmd As New SqlTransactionCommand(tran, _provider, cmdText)
            cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Returns up to objSize rows flagged needtosync=1 from the named table, as a DataTable named
    ''' after the table. Any table name not listed, including "cloudmessage", returns Nothing.
    ''' </summary>
    Public Function GetChangedDataTable(tran As IServiceTransaction, tableName As String, objSize As String) As DataTable Implements IAsyncServices.GetChangedDataTable
        ' Parsing to Long and formatting back means only integer text reaches the TOP clause of
        ' the queries below. Example: " 0250 " becomes "250". Text that is not an integer throws
        ' FormatException, and a value beyond Long throws OverflowException, before any SQL runs.
        objSize = Long.Parse(objSize, Globalization.NumberStyles.Integer, Globalization.CultureInfo.InvariantCulture).ToString(Globalization.CultureInfo.InvariantCulture)
        Select Case tableName
            Case "location"
                Return GetCloudLocationList(tran, tableName, objSize)

            Case "user"
                Return GetCloudUserList(tran, tableName, objSize)

            Case "host"
                Return GetCloudHostList(tran, tableName, objSize)

            Case "visitor"
                Return GetCloudVisitorList(tran, tableName, objSize)

            Case "visitoccasion"
                Return GetCloudVisitOccasionList(tran, tableName, objSize)

            Case "group"
                Return GetCloudGroupList(tran, tableName, objSize)

            Case "grouplocation"
                Return GetCloudGroupLocationList(tran, tableName, objSize)

            Case "grouprolecommand"
                Return GetCloudGroupRoleCommandList(tran, tableName, objSize)

            Case "usergroup"
                Return GetCloudUserGroupList(tran, tableName, objSize)

            Case "userlocation"
                Return GetCloudUserLocationList(tran, tableName, objSize)

            Case "userrolecommand"
                Return GetCloudUserRoleCommandList(tran, tableName, objSize)

            Case "question"
                Return GetCloudQuestionList(tran, tableName, objSize)

            Case "survey"
                Return GetCloudSurveyList(tran, tableName, objSize)

            Case "surveylocation"
                Return GetCloudSurveyLocationList(tran, tableName, objSize)

            Case "surveytoquestions"
                Return GetCloudSurveyToQuestionList(tran, tableName, objSize)

            Case "visitorsurveyhistory"
                Return GetCloudVisitorSurveyHistoryList(tran, tableName, objSize)

            Case Else
                Return Nothing
        End Select
    End Function

    Public Sub UpdateSyncRowVersion(tran As IServiceTransaction, asyncUDT As System.Data.DataTable, tableName As String) Implements IAsyncServices.UpdateSyncRowVersion
        Dim cmdSeq As New SqlTransactionCommand(tran, _provider, "usp_Async_Commit")
        cmdSeq.AddTableValueParameter("@AsyncUDT", asyncUDT, "AsyncUDT")
        cmdSeq.AddNamedParameter("@TableName", tableName)
        cmdSeq.ExecuteStoreProcedure()
    End Sub


    Public Sub UpdateSyncTable(tran As IServiceTransaction, tableName As String, tableAsyncUDT As DataTable) Implements IAsyncServices.UpdateSyncTable
        Dim spName As String = String.Empty
        Dim spUDT As String = String.Empty

        Select Case tableName
            Case "location"
                spName = "usp_Async_Location"
                spUDT = "LocationUDT"

            Case "user"
                spName = "usp_Async_User"
                spUDT = "UserUDT"

            Case "host"
                spName = "usp_Async_Host"
                spUDT = "HostUDT"

            Case "visitor"
                spName = "usp_Async_Visitor"
                spUDT = "VisitorUDT"

            Case "visitoccasion"
                spName = "usp_Async_VisitOccasion"
                spUDT = "VisitOccasionUDT"

            Case "cloudmessage"
                spName = "usp_Async_CloudMessage"
                spUDT = "CloudMessageUDT"

            Case "question"
                spName = "usp_Async_Question"
                spUDT = "QuestionUDT"

            Case "survey"
                spName = "usp_Async_Survey"
                spUDT = "SurveyUDT"

            Case "surveylocation"
                spName = "usp_Async_SurveyLocation"
                spUDT = "SurveyLocationUDT"

            Case "surveytoquestions"
                spName = "usp_Async_SurveytoQuestions"
                spUDT = "SurveytoQuestionsUDT"

            Case "visitorsurveyhistory"
                spName = "usp_Async_VisitorSurveyHistory"
                spUDT = "VisitorSurveyHistoryUDT"

            Case Else
        End Select

        ' The parameter name is the type name with "@" in front, so each procedure's parameter
        ' must be named exactly like its table type. A Nothing DataTable paired with a known name
        ' throws here.
        If (spName <> String.Empty AndAlso tableAsyncUDT.Rows.Count > 0) Then
            Dim cmdSeq As New SqlTransactionCommand(tran, _provider, spName)
            cmdSeq.AddTableValueParameter("@" & spUDT, tableAsyncUDT, spUDT)
            cmdSeq.ExecuteStoreProcedure()
        End If

    End Sub

    ''' <summary>
    ''' Reads one Int64 per synced table from the procedure's result. If there are several rows, the
    ''' values of the last row are kept. With no rows, the new object is returned just as its
    ''' constructor left it.
    ''' </summary>
    Public Function GetLastSyncRowVersion(tran As IServiceTransaction) As AsyncLastSyncRowVersion Implements IAsyncServices.GetLastSyncRowVersion
        Dim cmd As New SqlTransactionCommand(tran, _provider, "[sp_Async_GetLastSyncRowVersion]")

        ' The command type is set here explicitly, while the other procedures in this class are
        ' run through ExecuteStoreProcedure instead.
        cmd.SetCommandType(CommandType.StoredProcedure)

        Dim lastSyncRowVersion As New AsyncLastSyncRowVersion

        Dim reader As GenericSqlDataReader = cmd.ExecuteReader
        ' The Using block disposes the reader even if a column is missing or GetInt64 fails on a
        ' value, and any such exception reaches the caller.
        Using reader
            Do While reader.Read
                lastSyncRowVersion.Location = reader.GetInt64("Location")
                lastSyncRowVersion.User = reader.GetInt64("User")
                lastSyncRowVersion.Host = reader.GetInt64("Host")
                lastSyncRowVersion.Visitor = reader.GetInt64("Visitor")
                lastSyncRowVersion.Visitoccasion = reader.GetInt64("Visitoccasion")
                lastSyncRowVersion.CloudMessage = reader.GetInt64("CloudMessage")
                lastSyncRowVersion.Group = reader.GetInt64("Group")
                lastSyncRowVersion.GroupLocation = reader.GetInt64("GroupLocation")
                lastSyncRowVersion.GroupRoleCommand = reader.GetInt64("GroupRoleCommand")
                lastSyncRowVersion.UserGroup = reader.GetInt64("UserGroup")
                lastSyncRowVersion.UserLocation = reader.GetInt64("UserLocation")
                lastSyncRowVersion.UserRoleCommand = reader.GetInt64("UserRoleCommand")
                lastSyncRowVersion.Question = reader.GetInt64("Question")
                lastSyncRowVersion.Survey = reader.GetInt64("Survey")
                lastSyncRowVersion.SurveyLocation = reader.GetInt64("SurveyLocation")
                lastSyncRowVersion.SurveytoQuestions = reader.GetInt64("SurveytoQuestions")
                lastSyncRowVersion.VisitorSurveyHistory = reader.GetInt64("VisitorSurveyHistory")
            Loop
        End Using

        Return lastSyncRowVersion
    End Function

    ''' <summary>
    ''' Every GetCloud*List function follows the same pattern. It selects TOP objSize rows with
    ''' needtosync=1, with isrowdeleted and uniqueGUID first, and loads them through GetDataTable.
    ''' Soft-deleted rows are included, so deletions travel with the batch. There is no ORDER BY, so
    ''' which flagged rows fill a batch is not fixed, and a row comes back on later calls for as
    ''' long as its needtosync stays 1.
    ''' </summary>
    Private Function GetCloudLocationList(ByVal tran As IServiceTransaction, ByVal tableName As String, ByVal objSize As String) As DataTable
        Dim cmdText As String
        cmdText = String.Format("SELECT TOP {0}
                                   [location].[isrowdeleted],
                                   [location].[uniqueGUID],
                                   [location].[locationname],
                                   [location].[isdefault],
                                   [location].[sublocationname]
                              FROM [location]
                             WHERE [location].[needtosync]=1;", objSize)
        Return GetDataTable(tran, cmdText, tableName)
    End Function

    Private Function GetCloudQuestionList(ByVal tran As IServiceTransaction, ByVal tableName As String, ByVal objSize As String) As DataTable
        Dim cmdText As String
        cmdText = String.Format("SELECT TOP {0} 
       [question].[isrowdeleted]
      ,[question].[uniqueGUID]
      ,[question].[questiontype]
      ,[question].[questionname]
      ,[question].[questiontext]
      ,[question].[questionchoices]
      ,[question].[questionanswer]
      ,[question].[questionindex]
      ,[question].[isstretchtext]
      ,[question].[horizontalsize]
      ,[question].[verticalsize]
      ,[question].[isactivatesignarea]
      FROM [question]
      WHERE [question].[needtosync]=1;", objSize)

        Return GetDataTable(tran, cmdText, tableName)
    End Function

    Private Function GetCloudSurveyList(ByVal tran As IServiceTransaction, ByVal tableName As String, ByVal objSize As String) As DataTable
        Dim cmdText As String
        cmdText = String.Format("SELECT TOP {0} 
       [survey].[isrowdeleted]
      ,[survey].[uniqueGUID]
      ,[survey].[surveyname]
      ,[survey].[surveystatus]
      ,[survey].[surveycreateddate]
      ,[survey].[customerintrotext]
      ,[survey].[customerfeedbacktext]
      ,[survey].[customerfailuretext]
      ,[survey].[surveyfailureaction]
      ,[survey].[customerfailurebadgetext]
      ,[survey].[backgroundcolor]
      ,[survey].[isclosebybutton]
      ,[survey].[isclosebytime]
      ,[survey].[closetime]
      ,[survey].[isbuttoncolorwhite]
      ,[survey].[isbuttoncolorblack]
      ,[survey].[customercorrectbadgetext]
      ,[survey].[bordercolor]
      ,[survey].[isrunpowerpointbeforesurveystart]
      ,[survey].[languageid]
      FROM [survey]
      WHERE [survey].[needtosync]=1;", objSize)

        Return GetDataTable(tran, cmdText, tableName)
    End Function
    ''' <summary>
    ''' Parent ids are replaced by the parents' uniqueGUID values under alias names. Because the
    ''' joins are LEFT JOINs, a link row whose survey or location is gone still returns, with a NULL
    ''' GUID in that column.
    ''' </summary>
    Private Function GetCloudSurveyLocationList(ByVal tran As IServiceTransaction, ByVal tableName As String, ByVal objSize As String) As DataTable
        Dim cmdText As String
        cmdText = String.Format("SELECT TOP {0} 
       [SurveyLocation].[isrowdeleted]
      ,[SurveyLocation].[uniqueGUID]
      ,[survey].[uniqueGUID] as surveyUniqueGUID
      ,[location].[uniqueGUID] as locationUniqueGUID
      FROM [SurveyLocation]
      LEFT JOIN [survey] on [survey].[id]=[SurveyLocation].[surveyid]
      LEFT JOIN [location] on [location].[id]=[SurveyLocation].[locationid]
      WHERE [SurveyLocation].[needtosync]=1;", objSize)

        Return GetDataTable(tran, cmdText, tableName)
    End Function
    ''' <summary>
    ''' The questionorder value travels with the link, while the survey and question are identified
    ''' only by their uniqueGUID aliases.
    ''' </summary>
    Private Function GetCloudSurveyToQuestionList(ByVal tran As IServiceTransaction, ByVal tableName As String, ByVal objSize As String) As DataTable
        Dim cmdText As String
        cmdText = String.Format("SELECT TOP {0} 
       [SurveytoQuestions].[isrowdeleted]
      ,[SurveytoQuestions].[uniqueGUID]
      ,[SurveytoQuestions].[questionorder]
      ,[survey].[uniqueGUID] as surveyUniqueGUID
      ,[question].[uniqueGUID] as questionUniqueGUID
      FROM [SurveytoQuestions]
      LEFT JOIN [survey] on [survey].[id]=[SurveytoQuestions].[surveyid]
      LEFT JOIN [question] on [question].[id]=[SurveytoQuestions].[questionid]
      WHERE [SurveytoQuestions].[needtosync]=1;", objSize)

        Return GetDataTable(tran, cmdText, tableName)
    End Function
    ''' <summary>
    ''' The history row refers to its survey and visit occasion by their GUIDs. A missing parent
    ''' gives NULL in that alias column rather than dropping the row.
    ''' </summary>
    Private Function GetCloudVisitorSurveyHistoryList(ByVal tran As IServiceTransaction, ByVal tableName As String, ByVal objSize As String) As DataTable
        Dim cmdText As String
        cmdText = String.Format("SELECT TOP {0} 
       [VisitorSurveyHistory].[isrowdeleted]
      ,[VisitorSurveyHistory].[uniqueGUID]
      ,[VisitorSurveyHistory].[questiontext]
      ,[VisitorSurveyHistory].[answertext]
      ,[survey].[uniqueGUID] as surveyUniqueGUID
      
      ,[visitoccasion].[uniqueGUID] as visitoccasionUniqueGUID
      FROM [VisitorSurveyHistory]
      LEFT JOIN [survey] on [survey].[id]=[VisitorSurveyHistory].[surveyid]
      
      LEFT JOIN [visitoccasion] on [visitoccasion].[id]=[VisitorSurveyHistory].[visitoccasionid]
      WHERE [VisitorSurveyHistory].[needtosync]=1;", objSize)

        Return GetDataTable(tran, cmdText, tableName)
    End Function

    ''' <summary>
    ''' The default location and default group are sent as GUIDs under the defaultlocationUniqueGUID
    ''' and defaultgroupUniqueGUID aliases. A user with no default keeps its row, with NULL in that
    ''' column, because of the LEFT JOINs.
    ''' </summary>
    Private Function GetCloudUserList(ByVal tran As IServiceTransaction, ByVal tableName As String, ByVal objSize As String) As DataTable
        Dim cmdText As String
        cmdText = String.Format("SELECT TOP {0} 
                                    [user].[isrowdeleted],
                                    [user].[uniqueGUID],
                                    [user].[username],
                                    [user].[password],
                                    [user].[displayname],
                                    [user].[email],
                                    [user].[phonenumber],
                                    [user].[cellphone],
                                    [user].[comments],
                                    [user].[enableautologin],
                                    [user].[enableadsamelogon],
                                    [user].[issuperuser],
                                    [user].[dnpath],
                                    [location].[uniqueGUID] As [defaultlocationUniqueGUID],
                                    [group].[uniqueGUID] As [defaultgroupUniqueGUID]
                               FROM [user]
                               LEFT JOIN [location] On [location].[id] = [user].[defaultlocationid]
                               LEFT JOIN [group] On [group].[id] = [user].[defaultgroupid]
                              WHERE [user].[needtosync]=1;", objSize)

        Return GetDataTable(tran, cmdText, tableName)
    End Function


    Private Function GetCloudVisitorList(ByVal tran As IServiceTransaction, ByVal tableName As String, ByVal objSize As String) As DataTable
        Dim cmdText As String
        cmdText = String.Format("SELECT TOP {0} 
                                   [visitor].[isrowdeleted], 
                                   [visitor].[uniqueGUID], 
                                   [visitor].[fullname], 
                                   [visitor].[company], 
                                   [visitor].[email], 
                                   [visitor].[phone], 
                                   [visitor].[department], 
                                   [visitor].[location], 
                                   [visitor].[cellphone], 
                                   [visitor].[description], 
                                   [visitor].[visitoridnumber], 
                                   [visitor].[citizenship], 
                                   [visitor].[carregistrationno],
                                   [visitor].[userstate]
                              FROM [visitor]
                             WHERE [visitor].[needtosync]=1;", objSize)

        Return GetDataTable(tran, cmdText, tableName)
    End Function

    Private Function GetCloudHostList(ByVal tran As IServiceTransaction, ByVal tableName As String, ByVal objSize As String) As DataTable
        Dim cmdText As String
        cmdText = String.Format("SELECT TOP {0}
                                      [host].[isrowdeleted],
                                      [host].[uniqueGUID],
                                      [host].[fullname],
                                      [host].[email],
                                      [host].[phone],
                                      [host].[department],
                                      [host].[location],
                                      [host].[Company],
                                      [host].[hostStatus],
                                      [host].[cellphone],
                                      [host].[notsendnotification],
                                      [host].[idnumber],
                                      [host].[postcode],
                                      [host].[address],
                                      [host].[city],
                                      [host].[country],
                                      [host].[carregistrationno],
                                      [host].[username],
                                      [host].[rfidcode]
                                 FROM [host]
                                WHERE [host].[needtosync]=1;", objSize)

        Return GetDataTable(tran, cmdText, tableName)
    End Function

    ''' <summary>
    ''' Three parents are resolved to GUIDs: visitor, host and location. Several columns are renamed
    ''' by alias, so the DataTable's column names are the aliases, not the stored column names.
    ''' </summary>
    Private Function GetCloudVisitOccasionList(ByVal tran As IServiceTransaction, ByVal tableName As String, ByVal objSize As String) As DataTable
        Dim cmdText As String
        cmdText = String.Format("SELECT TOP {0}
                                       [visitoccasion].[isrowdeleted],
                                       [visitoccasion].[uniqueGUID],
                                       [visitor].[uniqueGUID] As [visitorUniqueGUID],
                                       [host].[uniqueGUID] As [hostUniqueGUID],
                                       [location].[uniqueGUID] As [locationUniqueGUID],
                                       [visitoccasion].[starttime2] As [StartTime],
                                       [visitoccasion].[starttime] As [StartTime2],
                                       [visitoccasion].[vaildtotime] As [ValidToTime],
                                       [visitoccasion].[endtime],
                                       [visitoccasion].[preebookvisitdate],
                                       [visitoccasion].[sourceid],
                                       [visitoccasion].[outsourceid],
                                       [visitoccasion].[udftext1],
                                       [visitoccasion].[udftext2],
                                       [visitoccasion].[udftext3],
                                       [visitoccasion].[udflistvalueid1],
                                       [visitoccasion].[udflistvalueid2],
                                       [visitoccasion].[udflistvalueid3],
                                       [visitoccasion].[Building],
                                       [visitoccasion].[Room],
                                       [visitoccasion].[MeetingName],
                                       [visitoccasion].[BookedBy],
                                       [visitoccasion].[ismailsent],
                                       [visitoccasion].[dontshowatweb],
                                       [visitoccasion].[prebookconfirmid],
                                       [visitoccasion].[isvalidated],
                                       [visitoccasion].[IssendnotificationtoHost],
                                       [visitoccasion].[visitorfoundstatus],
                                       [visitoccasion].[isbadgeprinted],
                                       [visitoccasion].[groupname],
                                       [visitoccasion].[accessgroupvisitorid],
                                       [visitoccasion].[accessgroupvisitorname],
                                       [visitoccasion].[isassignaccessgrouprightstohost],
                                       [visitoccasion].[issignoutmessagesent],
                                       [visitoccasion].[issigninmessagesent],
                                       [visitoccasion].[pincode],
                                       [visitoccasion].[ConfirmPreebookMsgSendDate],
                                       [visitoccasion].[PrebookedHistory],
                                       [visitoccasion].[sourcecomputername]
                                  FROM [visitoccasion]
                             LEFT JOIN [visitor] ON [visitor].[id] = [visitoccasion].[visitorid]
                             LEFT JOIN [host] ON [host].[id] = [visitoccasion].[hostid]
                             LEFT JOIN [location] ON [location].[id] = [visitoccasion].[locationid]
                                 WHERE [visitoccasion].[needtosync]=1;", objSize)

        Return GetDataTable(tran, cmdText, tableName)
    End Function
    ''' <summary>
    ''' The group row carries only its name besides the two standard columns.
    ''' </summary>
    Private Function GetCloudGroupList(ByVal tran As IServiceTransaction, ByVal tableName As String, ByVal objSize As String) As DataTable
        Dim cmdText As String
        cmdText = String.Format("SELECT TOP {0}
                                       [group].[isrowdeleted],
                                       [group].[uniqueGUID],
                                       [group].[groupname]
                                  FROM [group]
                                 WHERE [group].[needtosync]=1;", objSize)

        Return GetDataTable(tran, cmdText, tableName)
    End Function

    ''' <summary>
    ''' Like the other link tables, a grouplocation row is identified by its own GUID, and it names
    ''' its group and location by their GUIDs.
    ''' </summary>
    Private Function GetCloudGroupLocationList(ByVal tran As IServiceTransaction, ByVal tableName As String, ByVal objSize As String) As DataTable
        Dim cmdText As String
        cmdText = String.Format("SELECT TOP {0}
                                       [grouplocation].[isrowdeleted],
                                       [grouplocation].[uniqueGUID],
                                       [group].[uniqueGUID] As [groupUniqueGUID],
                                       [location].[uniqueGUID] As [locationUniqueGUID]
                                  FROM [grouplocation]
                             LEFT JOIN [group] ON [group].[id] = [grouplocation].[groupid]
                             LEFT JOIN [location] ON [location].[id] = [grouplocation].[locationid]
                                 WHERE [grouplocation].[needtosync]=1;", objSize)

        Return GetDataTable(tran, cmdText, tableName)
    End Function

    ''' <summary>
    ''' The rolecommandid and rolecommandtype values are sent as stored, while only the group is
    ''' translated to a GUID.
    ''' </summary>
    Private Function GetCloudGroupRoleCommandList(ByVal tran As IServiceTransaction, ByVal tableName As String, ByVal objSize As String) As DataTable
        Dim cmdText As String
        cmdText = String.Format("SELECT TOP {0}
                                       [grouprolecommand].[isrowdeleted],
                                       [grouprolecommand].[uniqueGUID],
                                       [group].[uniqueGUID] As [groupUniqueGUID],
                                       [grouprolecommand].[rolecommandid],
                                       [grouprolecommand].[rolecommandtype]
                                  FROM [grouprolecommand]
                             LEFT JOIN [group] ON [group].[id] = [grouprolecommand].[groupid]
                                 WHERE [grouprolecommand].[needtosync]=1;", objSize)

        Return GetDataTable(tran, cmdText, tableName)
    End Function

    ''' <summary>
    ''' A usergroup row is sent with its user and group given as GUIDs. Orphaned rows that
    ''' CleanupTable has flagged appear here with NULL in the parent column.
    ''' </summary>
    Private Function GetCloudUserGroupList(ByVal tran As IServiceTransaction, ByVal tableName As String, ByVal objSize As String) As DataTable
        Dim cmdText As String
        cmdText = String.Format("SELECT TOP {0}
                                       [usergroup].[isrowdeleted],
                                       [usergroup].[uniqueGUID],
                                       [user].[uniqueGUID] As [userUniqueGUID],
                                       [group].[uniqueGUID] As [groupUniqueGUID]
                                  FROM [usergroup]
                             LEFT JOIN [user] ON [user].[id] = [usergroup].[userid]
                             LEFT JOIN [group] ON [group].[id] = [usergroup].[groupid]
                                 WHERE [usergroup].[needtosync]=1;", objSize)

        Return GetDataTable(tran, cmdText, tableName)
    End Function

    ''' <summary>
    ''' A userlocation row is sent with its user and location given as GUIDs, following the same
    ''' pattern as the other link tables.
    ''' </summary>
    Private Function GetCloudUserLocationList(ByVal tran As IServiceTransaction, ByVal tableName As String, ByVal objSize As String) As DataTable
        Dim cmdText As String
        cmdText = String.Format("SELECT TOP {0}
                                       [userlocation].[isrowdeleted],
                                       [userlocation].[uniqueGUID],
                                       [user].[uniqueGUID] As [userUniqueGUID],
                                       [location].[uniqueGUID] As [locationUniqueGUID]
                                  FROM [userlocation]
                             LEFT JOIN [user] ON [user].[id] = [userlocation].[userid]
                             LEFT JOIN [location] ON [location].[id] = [userlocation].[locationid]
                                 WHERE [userlocation].[needtosync]=1;", objSize)

        Return GetDataTable(tran, cmdText, tableName)
    End Function

    ''' <summary>
    ''' A userrolecommand row is sent with its user given as a GUID and the role command values
    ''' copied as they are.
    ''' </summary>
    Private Function GetCloudUserRoleCommandList(ByVal tran As IServiceTransaction, ByVal tableName As String, ByVal objSize As String) As DataTable
        Dim cmdText As String
        cmdText = String.Format("SELECT TOP {0}
                                       [userrolecommand].[isrowdeleted],
                                       [userrolecommand].[uniqueGUID],
                                       [user].[uniqueGUID] As [userUniqueGUID],
                                       [userrolecommand].[rolecommandid],
                                       [userrolecommand].[rolecommandtype]
                                  FROM [userrolecommand]
                             LEFT JOIN [user] ON [user].[id] = [userrolecommand].[userid]
                                 WHERE [userrolecommand].[needtosync]=1;", objSize)

        Return GetDataTable(tran, cmdText, tableName)
    End Function


    ''' <summary>
    ''' Runs the query on the caller's transaction and loads the whole result into a new DataTable
    ''' named after the table. Column names and types come from the result set, so SQL aliases
    ''' become the DataTable's column names.
    ''' </summary>
    Private Function GetDataTable(ByVal tran As IServiceTransaction, ByVal query As String, ByVal tableName As String) As DataTable
        Dim cmd As New SqlTransactionCommand(tran, _provider)
        cmd.QueryText = query
        Dim reader As GenericSqlDataReader = cmd.ExecuteReader
        Dim dt As New DataTable(tableName)

        dt.Load(reader.GetIDataReader)

        Return dt
    End Function

    ''' <summary>
    ''' Reads the configversion value from the 'cloudglobalsettingsync' row, which
    ''' UpdateGlobalSettingSyncRowVersion writes.
    ''' </summary>
    Public Function GetGlobalSettingSyncRowVersion(tran As IServiceTransaction) As Long Implements IAsyncServices.GetGlobalSettingSyncRowVersion
        Dim cmdText As String = String.Empty
        cmdText = "Select [configversion] FROM [xmlconfigdata] WHERE [configkey] ='cloudglobalsettingsync'"
        Dim cmd As New SqlTransactionCommand(tran, _provider, cmdText)
        Return cmd.ExecuteScalarInt64(0)
    End Function
    ''' <summary>
    ''' Reads the configversion value of the 'apiURL' row, which is the syncRowVersion stored by
    ''' UpdateAPIurlLastSyncRowVersion.
    ''' </summary>
    Public Function GetAPIurlLastSyncRowVersion(tran As IServiceTransaction) As Long Implements IAsyncServices.GetAPIurlLastSyncRowVersion
        Dim cmdText As String = String.Empty
        cmdText = "Select [configversion] As [SyncRowVersion] FROM [xmlconfigdata] WHERE [configkey] ='apiURL'"
        Dim cmd As New SqlTransactionCommand(tran, _provider, cmdText)
        Return cmd.ExecuteScalarInt64(0)
    End Function
    Public Function GetAPIurl(tran As IServiceTransaction) As String Implements IAsyncServices.GetAPIurl
        Dim cmdText As String = String.Empty
        ' configparentkey holds the batch size written by UpdateAPIurlLastSyncRowVersion, so
        ' the result is the address and the size joined by '#'. Example: configdata "A" and
        ' configparentkey "500" give "A#500". CONVERT to varchar(max) keeps each part whole.
        ' A NULL in either column makes the whole expression
        ' NULL.
        cmdText = "Select Convert(varchar(max),[configdata]) +'#'+ Convert(varchar(max),[configparentkey]) As [apiURL] FROM [xmlconfigdata] WHERE [configkey] ='apiURL'"
        Dim cmd As New SqlTransactionCommand(tran, _provider, cmdText)
        Return cmd.ExecuteScalarString("")
    End Function

    ''' <summary>
    ''' Stores the version number and stamps lastupdated. If no 'cloudglobalsettingsync' row exists,
    ''' the UPDATE changes nothing and no row is created.
    ''' </summary>
    Public Sub UpdateGlobalSettingSyncRowVersion(tran As IServiceTransaction, syncRowVersion As Long) Implements IAsyncServices.UpdateGlobalSettingSyncRowVersion
        Dim cmdText As String = String.Empty
        cmdText = "UPDATE [xmlconfigdata] SET [configversion] = @configversion, [lastupdated] = GETDATE() WHERE [configkey] ='cloudglobalsettingsync'"
        Dim cmd As New SqlTransactionCommand(tran, _provider, cmdText)
        cmd.AddNamedParameter("configversion", syncRowVersion)
        cmd.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' Writes the address, batch size and version into one 'apiURL' row in a single UPDATE. That
    ''' keeps GetAPIurl and GetAPIurlLastSyncRowVersion consistent with each other. The row must
    ''' already exist, because nothing is inserted.
    ''' </summary>
    Public Sub UpdateAPIurlLastSyncRowVersion(tran As IServiceTransaction, syncRowVersion As Long, configdata As String, objSize As String) Implements IAsyncServices.UpdateAPIurlLastSyncRowVersion
        Dim cmdText As String = String.Empty
        cmdText = "UPDATE [xmlconfigdata] SET [configdata] = @configdata,[configparentkey] = @configparentkey,configversion=@configversion,[lastupdated] = GETDATE() WHERE [configkey] ='apiURL'"
        Dim cmd As New SqlTransactionCommand(tran, _provider, cmdText)
        cmd.AddNamedParameter("configversion", syncRowVersion)
        cmd.AddNamedParameter("configdata", configdata) 'this is apiUrl
        cmd.AddNamedParameter("configparentkey", objSize) 'this is objSize
        cmd.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' Sets needtosync = 1 on every row of the 16 synced tables in one batch. Afterwards,
    ''' GetChangedDataTable returns every row again, batch by batch. In connected mode, CleanupTable
    ''' also keeps soft-deleted rows until their flags are cleared once more. Exceptions here reach
    ''' the caller.
    ''' </summary>
    Public Sub ResetAsync(tran As IServiceTransaction) Implements IAsyncServices.ResetAsync
        Dim cmdText As String = String.Empty

        ' Uses the same accumulation pattern as CleanupTable, with the column name taken from
        ' FIELD_NEEDTOSYNC instead of being written into the text.
        cmdText = String.Format(" {0} 
                UPDATE [location] SET {1} = 1;", cmdText & Environment.NewLine, FIELD_NEEDTOSYNC)
        cmdText = String.Format(" {0}
               UPDATE [user] SET {1} = 1;", cmdText & Environment.NewLine, FIELD_NEEDTOSYNC)
        cmdText = String.Format(" {0}
               UPDATE [host] SET {1} = 1;", cmdText & Environment.NewLine, FIELD_NEEDTOSYNC)
        cmdText = String.Format(" {0}
               UPDATE [visitor] SET {1} = 1;", cmdText & Environment.NewLine, FIELD_NEEDTOSYNC)
        cmdText = String.Format(" {0}
               UPDATE [visitoccasion] SET {1} = 1;", cmdText & Environment.NewLine, FIELD_NEEDTOSYNC)
        cmdText = String.Format(" {0}
               UPDATE [group] SET {1} = 1;", cmdText & Environment.NewLine, FIELD_NEEDTOSYNC)
        cmdText = String.Format(" {0}
               UPDATE [grouplocation] SET {1} = 1;", cmdText & Environment.NewLine, FIELD_NEEDTOSYNC)
        cmdText = String.Format(" {0}
               UPDATE [grouprolecommand] SET {1} = 1;", cmdText & Environment.NewLine, FIELD_NEEDTOSYNC)
        cmdText = String.Format(" {0}
               UPDATE [usergroup] SET {1} = 1;", cmdText & Environment.NewLine, FIELD_NEEDTOSYNC)
        cmdText = String.Format(" {0}
               UPDATE [userlocation] SET {1} = 1;", cmdText & Environment.NewLine, FIELD_NEEDTOSYNC)
        cmdText = String.Format(" {0}
               UPDATE [userrolecommand] SET {1} = 1;", cmdText & Environment.NewLine, FIELD_NEEDTOSYNC)
        cmdText = String.Format(" {0}
               UPDATE [question] SET {1} = 1;", cmdText & Environment.NewLine, FIELD_NEEDTOSYNC)
        cmdText = String.Format(" {0}
               UPDATE [survey] SET {1} = 1;", cmdText & Environment.NewLine, FIELD_NEEDTOSYNC)
        cmdText = String.Format(" {0}
               UPDATE [surveylocation] SET {1} = 1;", cmdText & Environment.NewLine, FIELD_NEEDTOSYNC)
        cmdText = String.Format(" {0}
               UPDATE [surveytoquestions] SET {1} = 1;", cmdText & Environment.NewLine, FIELD_NEEDTOSYNC)

        ' visitorsurveyhistory is the last table in the batch, matching the last table handled by
        ' CleanupTable and GetChangedDataTable.
        cmdText = String.Format(" {0}
               UPDATE [visitorsurveyhistory] SET {1} = 1;", cmdText & Environment.NewLine, FIELD_NEEDTOSYNC)

        ' The whole batch runs as one command on the caller's transaction, so rolling back that
        ' transaction undoes every flag set here.
        Dim cmd As New SqlTransactionCommand(tran, _provider, cmdText)
        cmd.ExecuteNonQuery()
    End Sub
End Class
