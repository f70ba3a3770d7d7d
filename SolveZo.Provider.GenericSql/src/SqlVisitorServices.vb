' Reads and writes visitor rows for the visitor service contract, and hands its IDBProvider to
' every command it builds. Most reads end in the private GetList overload, which turns reader rows
' into Visitor objects. Get, GetList, GetSearchList, GetDictionary and FindByIdNumber therefore
' differ only in the SQL and parameters they pass to it. Delete and Merge mark rows with
' isrowdeleted=1 and needtosync=1 rather than removing them, and most queries keep only rows where
' isrowdeleted = 0. Each method runs on a transaction supplied by the caller, either directly or
' through the session, and none of them commits.
Option Explicit On
Option Strict On

Imports Alnovik.BusinessServices
Imports Alnovik.Provider.GenericSql
Imports SolveZo.BusinessServices
Imports SolveZo.BusinessObjects

''' <summary>
''' Friend, so only code in this assembly can create it. Callers use it through IVisitorServices.
''' </summary>
Friend Class SqlVisitorServices

    Implements IVisitorServices

    ' Constants declarations 

    Public Const TABLE_NAME As String = "visitor"
    ''' <summary>
    ''' These names are used both as named parameters and as reader column names. Save, GetList and
    ''' BuildSelectListQuery all depend on them matching the actual column names.
    ''' </summary>
    Public Const FIELD_FULLNAME As String = "fullname"
    Public Const FIELD_COMPANY As String = "company"
    Public Const FIELD_EMAIL As String = "email"
    Public Const FIELD_PHONE As String = "phone"
    Public Const FIELD_CELLPHONE As String = "cellphone"
    Public Const FIELD_DEPARTMENT As String = "department"
    Public Const FIELD_LOCATION As String = "location"
    Public Const FIELD_USERSTATE As String = "userstate"
    Public Const FIELD_DESCRIPTION As String = "description"
    Public Const FIELD_VISITORIMAGE As String = "visitorimage"
    Public Const FIELD_SIGNATUREIMAGE As String = "signatureimage"
    Public Const FIELD_VISITORIDNUMBER As String = "visitoridnumber"
    Public Const FIELD_FINGERPRINTTEMPLATE As String = "fingerprinttemplate"
    Public Const FIELD_CITIZENSHIP As String = "citizenship"
    Public Const FIELD_CAR_REGISTRATION_NO As String = "carregistrationno"

    ' Private constants definitions =====================

    Private Const QUERY_SELECT_FROM_NAME_AND_COMPANY As String = "SELECT * FROM visitor WHERE isrowdeleted = 0 AND REPLACE(UPPER((RTRIM(LTRIM(fullname)))),char(9),'')=UPPER(@fullname) AND REPLACE(UPPER((RTRIM(LTRIM(company)))),char(9),'')=UPPER(@company)"

    ''' <summary>
    ''' The stored name and company are trimmed, stripped of tab characters (char(9)) and
    ''' upper-cased, but the parameters are only upper-cased. For example, a stored "
    ''' Acme&lt;tab&gt;" becomes "ACME" and matches a parameter of "acme", while a parameter of "
    ''' acme" does not match.
    ''' </summary>
    Private Const QUERY_SELECT_ID_FROM_NAME_AND_COMPANY As String = "SELECT id FROM visitor WHERE isrowdeleted = 0 AND REPLACE(UPPER((RTRIM(LTRIM(fullname)))),char(9),'')=UPPER(@fullname) AND  REPLACE(UPPER((RTRIM(LTRIM(company)))),char(9),'')=UPPER(@company)"

    ''' <summary>
    ''' Queue numbers are stored as all-numeric full names. The next number is the highest such name
    ''' plus one, or 0+1 = 1 when there is none. GetMaxVisitorQueueNum appends a start-time
    ''' condition and a HAVING limit to this text.
    ''' </summary>
    Private Const QUERY_SELECT_MAXQUEUENUM_LOOPEND_FROM_Visitor As String = "select 
              isnull(max(convert(numeric,fullname)),0)+1 VisitorName 
              from visitor V
              left join Visitoccasion VO on VO.VisitorId=V.id
              where isnumeric(fullname) = 1"

    ''' <summary>
    ''' Same base text as the loop query. It is the default command when neither counter mode is
    ''' set, and in that case it returns the maximum over all numeric names. In per-day mode a time
    ''' window is appended.
    ''' </summary>
    Private Const QUERY_SELECT_MAXQUEUENUM_COUNTERPERDAY_FROM_Visitor As String = "select 
              isnull(max(convert(numeric,v.fullname)),0)+1 VisitorName
              from visitor V
              left join Visitoccasion VO on VO.VisitorId=V.id
              where isnumeric(fullname) = 1"


    ' End of Private constants definitions ==============

    ' Internal variables declarations ==================

    Private _provider As IDBProvider

    ' End of Internal variables declarations ============

    ' Public methods ====================================

    Public Sub New(ByVal provider As IDBProvider)
        ' Every command created in this class receives this provider.
        _provider = provider
    End Sub

    ''' <summary>
    ''' Delete the visitor
    ''' </summary>
    ''' <param name="session">Service session</param>
    ''' <param name="v">Visitor object</param>
    Public Sub Delete(ByVal session As ServiceSession, ByVal v As Visitor) Implements IVisitorServices.Delete

        ' The statements below are concatenated into one batch, each on a new line, and executed
        ' in a single call.
        Dim deleteQuery As String = String.Empty
        ' Soft-deletes the visitor itself. The ID is inserted as numeric text rather than as a
        ' parameter.
        deleteQuery = String.Format("{0} UPDATE [visitor] SET [isrowdeleted]=1, [needtosync]=1 WHERE [id] = {1};", deleteQuery & Environment.NewLine, v.ID.Number.ToString)
        ' Only matches occasions whose visitorid has no row in visitor at all, whatever its
        ' isrowdeleted value. Occasions with visitorid 0 are excluded.
        deleteQuery = String.Format("{0} UPDATE [visitoccasion] SET [isrowdeleted]=1, [needtosync]=1 WHERE NOT EXISTS (SELECT [id] FROM [visitor] WHERE [visitor].id = [visitoccasion].[visitorid]) AND [visitoccasion].[visitorid]<>0;", deleteQuery & Environment.NewLine)
        ' Physically removes history rows that point at a visitorid with no visitor row. Visitorid
        ' 0 is again excluded.
        deleteQuery = String.Format("{0} DELETE FROM [visitoccasionhistory] WHERE NOT EXISTS (SELECT id FROM [visitor] WHERE [visitor].[id] = [visitoccasionhistory].[visitorid]) AND [visitoccasionhistory].[visitorid]<>0 ;", deleteQuery & Environment.NewLine)
        ' Physically removes history rows of any occasion marked deleted. This statement runs
        ' after the occasion update, so occasions flagged by that update are included.
        deleteQuery = String.Format("{0} DELETE FROM [visitoccasionhistory] WHERE EXISTS (SELECT id FROM [visitoccasion] WHERE [visitoccasion].[id] = [visitoccasionhistory].[visitoccasionid] AND [visitoccasion].[isrowdeleted]=1);", deleteQuery & Environment.NewLine)
        ' Same orphan cleanup for scratch-code log rows, but this statement has no visitorid <> 0
        ' condition.
        deleteQuery = String.Format("{0} DELETE FROM [wifiscratchcodelog] WHERE NOT EXISTS (SELECT id FROM [visitor] WHERE [visitor].[id] = [wifiscratchcodelog].[visitorid]);", deleteQuery & Environment.NewLine)
        ' Removes scratch-code log rows that belong to any occasion marked deleted.
        deleteQuery = String.Format("{0} DELETE FROM [wifiscratchcodelog] WHERE EXISTS (SELECT id FROM [visitoccasion] WHERE [visitoccasion].[id] = [wifiscratchcodelog].[visitoccasionid] AND [visitoccasion].[isrowdeleted]=1);", deleteQuery & Environment.NewLine)
        ' The whole batch runs on the session's transaction.
        Dim cmd As New SqlTransactionCommand(session.Transaction, _provider)
        cmd.QueryText = deleteQuery
        cmd.ExecuteNonQuery()

    End Sub

    ''' <summary>
    ''' Find the visitor
    ''' </summary>
    ''' <param name="tran">Transaction</param>
    ''' <param name="visitorName">Full name</param>
    ''' <param name="visitorCompany">Company</param>
    ''' <param name="Options">Options object</param>
    ''' <returns>Visitor object</returns>
    Public Function Find(ByVal tran As Alnovik.BusinessServices.IServiceTransaction, ByVal visitorName As String, ByVal visitorCompany As String, ByVal Options As IVisitorServices.GetListOptions) As Visitor Implements IVisitorServices.Find

        ' Only the id is fetched here. The full row is loaded afterwards through Get.
        Dim cmd As New SqlTransactionCommand(tran, _provider, QUERY_SELECT_ID_FROM_NAME_AND_COMPANY)
        cmd.AddNamedParameter(FIELD_FULLNAME, visitorName)
        cmd.AddNamedParameter(FIELD_COMPANY, visitorCompany)
        ' The 0 passed here is what the check below treats as "not found".
        Dim visitorID As Int64 = cmd.ExecuteScalarInt64(0)
        If visitorID > 0 Then
            ' Going through Get applies Options, which decides whether images and the fingerprint
            ' template are loaded.
            Find = [Get](tran, visitorID, Options)
        Else
            Find = Nothing
        End If

    End Function

    ''' <summary>
    ''' Get visitor queue num
    ''' </summary>
    ''' <param name="tran">Transaction</param>
    ''' <param name="iscounterperday">Is counter per day</param>
    ''' <param name="countertime">counter time</param>
    ''' <param name="isconuterloop">Is conuter loop</param>
    ''' <param name="conuterloopend">conuter loop end</param>
    ''' <param name="loopendcountertime">loop end counter time</param>
    ''' <returns>Next queue number</returns>
    Public Function GetMaxVisitorQueueNum(ByVal tran As Alnovik.BusinessServices.IServiceTransaction,
                             ByVal iscounterperday As Boolean,
                             ByVal countertime As Date,
                             ByVal isconuterloop As Boolean,
                             ByVal conuterloopend As Integer,
                            ByRef loopendcountertime As Date) As Long Implements IVisitorServices.GetMaxVisitorQueueNum
        ' This default command is used as-is only when both counter flags are False.
        Dim cmd As New SqlTransactionCommand(tran, _provider, QUERY_SELECT_MAXQUEUENUM_COUNTERPERDAY_FROM_Visitor)
        Dim queueNumber As Long
        Dim SearchBaseTime As Date
        If iscounterperday Then

            ' Today's date combined with the reset hour and minute from countertime; seconds are
            ' zeroed. For example, countertime 06:30 on a day when it is now 08:15 gives today
            ' 06:30.
            SearchBaseTime = New Date(Date.Now.Year, Date.Now.Month, Date.Now.Day, countertime.Hour, countertime.Minute, 0)


            ' The current local time is truncated to the minute so that it compares cleanly with
            ' the reset time.
            Dim currentTime = New Date(Date.Now.Year, Date.Now.Month, Date.Now.Day, Date.Now.Hour, Date.Now.Minute, 0)
            Dim querystring As String
            querystring = QUERY_SELECT_MAXQUEUENUM_COUNTERPERDAY_FROM_Visitor
            ' If the reset time has passed today (08:15 >= 06:30), only start times from today's
            ' reset onward count.
            If DateTime.Compare(currentTime, SearchBaseTime) >= 0 Then
                ' Dates are embedded as literal text in yyyy-MM-dd HH:mm:ss.fff form.
                querystring = querystring & " And StartTime2 >= '" & SearchBaseTime.ToString("yyyy-MM-dd HH:mm:ss.fff") & "'"
            Else
                ' Before today's reset (for example, at 05:00 with a 06:30 reset), this condition
                ' refers to no row column. It compares yesterday 06:30 with the server clock,
                ' GETDATE(), so it keeps or drops all rows at once depending on whether fewer than
                ' 1440 minutes (one day) have passed.
                querystring = querystring & " And DATEDIFF(minute, '" & SearchBaseTime.AddDays(-1).ToString("yyyy-MM-dd HH:mm:ss.fff") & "', GETDATE())<=1440"
                ' Combined with the condition above, only start times before today's reset count.
                querystring = querystring & " And StartTime2 < '" & SearchBaseTime.ToString("yyyy-MM-dd HH:mm:ss.fff") & "'"
            End If
            ' Replaces the default command with the per-day query.
            cmd = New SqlTransactionCommand(tran, _provider, querystring)

        End If
        ' Loop mode builds a new command from the loop query. When both flags are set, it
        ' therefore overrides the per-day command completely.
        If isconuterloop Then
            Dim loopQuery As String
            loopQuery = QUERY_SELECT_MAXQUEUENUM_LOOPEND_FROM_Visitor
            ' Only start times after the last wrap-around, which the caller passes in through
            ' loopendcountertime, count.
            loopQuery = loopQuery & " and starttime2 > '" & loopendcountertime.ToString("yyyy-MM-dd HH:mm:ss.fff") & "'"
            ' The HAVING clause drops the result row once the current maximum is above
            ' conuterloopend, so the fallback of 0 applies. For example, with end 99 and maximum
            ' 99 the row stays and yields 100. With maximum 120 the row is dropped and 0 comes
            ' back.
            loopQuery = loopQuery & " having isnull(max(convert(numeric,fullname)),0)<=" & conuterloopend
            cmd = New SqlTransactionCommand(tran, _provider, loopQuery)

        End If

        ' For example, with a maximum of 99 this returns 100.
        queueNumber = cmd.ExecuteScalarInt64(0)
        If isconuterloop Then
            ' A result past the loop end (100 > 99) starts the counter again at 1. It also records
            ' the local time through the ByRef parameter, so the caller can pass it back as the
            ' next wrap-around point.
            If queueNumber > conuterloopend Then
                loopendcountertime = DateTime.Now
                queueNumber = 1
            End If
        End If
        ' Zero or negative results, including the HAVING case that returns no row, become 1.
        If queueNumber > 0 Then
            Return queueNumber
        Else
            queueNumber = 1
            Return queueNumber
        End If
    End Function
    ''' <summary>
    ''' Get the visitor
    ''' </summary>
    ''' <param name="tran">Transaction</param>
    ''' <param name="visitorID">Visitor ID</param>
    ''' <param name="options">Get list options object</param>
    ''' <returns>Visitor object</returns>
    Public Function [Get](ByVal tran As IServiceTransaction, ByVal visitorID As Int64, ByVal options As IVisitorServices.GetListOptions) As Visitor Implements IVisitorServices.[Get]

        Dim query As String
        ' Format only fills in the table and column names. The id value itself goes through the
        ' @id parameter.
        query = String.Format( _
              "SELECT * 
                           FROM {0}
                          WHERE {1} = 0
                            AND {2} =@{3}", TABLE_NAME, "isrowdeleted", "id", "id")
        Dim cmd As New SqlTransactionCommand(tran, _provider, query)
        cmd.AddNamedParameter("id", visitorID)
        ' SELECT * returns every column, so any combination of option flags can be read from this
        ' result.
        Dim list As Visitor.List = GetList(tran, cmd, options)
        If list.Count = 0 Then
            Return Nothing
        Else
            Return list(0)
        End If

    End Function

    ''' <summary>
    ''' Save the visitor
    ''' </summary>
    ''' <param name="tran">Transaction</param>
    ''' <param name="visitor">Visitor object</param>
    ''' <param name="Options">Options object</param>
    Public Sub Save(ByVal tran As IServiceTransaction, ByVal visitor As Visitor, ByVal Options As IVisitorServices.GetSaveOptions) Implements IVisitorServices.Save
        ' The business object and table name are passed to the save command together with the
        ' named column values below. Parameter names are the same constants GetList reads back.
        Dim cmd As New SqlSaveBOCommand(tran, _provider, visitor, TABLE_NAME)
        cmd.AddNamedParameter(FIELD_VISITORIDNUMBER, visitor.VisitorIDNumber)
        cmd.AddNamedParameter(FIELD_FULLNAME, visitor.FullName)
        cmd.AddNamedParameter(FIELD_COMPANY, visitor.Company)
        cmd.AddNamedParameter(FIELD_EMAIL, visitor.Email)
        cmd.AddNamedParameter(FIELD_DEPARTMENT, visitor.Department)
        cmd.AddNamedParameter(FIELD_PHONE, visitor.Phone)
        cmd.AddNamedParameter(FIELD_CELLPHONE, visitor.CellPhone)
        cmd.AddNamedParameter(FIELD_LOCATION, visitor.Location)
        cmd.AddNamedParameter(FIELD_DESCRIPTION, visitor.Description)
        cmd.AddNamedParameter(FIELD_CITIZENSHIP, visitor.Citizenship)
        cmd.AddNamedParameter(FIELD_CAR_REGISTRATION_NO, visitor.CarRegistrationNo)
        ' Binary columns are added only when the matching option is set. With a flag off, that
        ' value is not passed to the command at all.
        If Options.WithImage Then
            cmd.AddNamedParameter(FIELD_VISITORIMAGE, visitor.VisitorImage, DbType.Binary)
        End If
        If Options.SignatureImage Then
            cmd.AddNamedParameter(FIELD_SIGNATUREIMAGE, visitor.SignatureImage, DbType.Binary)
        End If
        If Options.FingerPrintTemplate Then
            cmd.AddNamedParameter(FIELD_FINGERPRINTTEMPLATE, visitor.FingerPrintTemplate, DbType.Binary)
        End If
        ' The enum is stored as its integer value, and GetList casts it back.
        cmd.AddNamedParameter(FIELD_USERSTATE, CInt(visitor.UserState))
        ' Marks the row for sync, like every other write in this class.
        cmd.AddNamedParameter("needtosync", 1, DbType.Int16)
        cmd.Execute()

    End Sub

    ''' <summary>
    ''' Make anonymous
    ''' </summary>
    ''' <param name="session">Service session</param>
    ''' <param name="AnonymousDays">Days befor making anonymous</param>
    Public Sub MakeAnonymous(ByVal session As ServiceSession, ByVal AnonymousDays As Integer) Implements IVisitorServices.MakeAnonymous
    End Sub

    ''' <summary>
    ''' Get list of visitor
    ''' </summary>
    ''' <param name="tran">Transaction</param>
    ''' <param name="Options">Options object</param>
    ''' <returns>List of Visitor object</returns>
    Public Overloads Function GetList(ByVal tran As IServiceTransaction, ByVal Options As IVisitorServices.GetListOptions) As Visitor.List Implements IVisitorServices.GetList

        ' BuildSelectListQuery may add @filterfieldvalue to this same command, so the command must
        ' be created before the query is built and then passed on unchanged.
        Dim cmd As New SqlTransactionCommand(tran, _provider)
        cmd.QueryText = BuildSelectListQuery(cmd, Options)
        Return GetList(tran, cmd, Options)

    End Function

    ''' <summary>
    ''' Get list of search
    ''' </summary>
    ''' <param name="tran">Transaction</param>
    ''' <param name="Options">Options object</param>
    ''' <returns>List of Visitor object</returns>
    Public Function GetSearchList(ByVal tran As IServiceTransaction, ByVal Options As IVisitorServices.GetListOptions) As Visitor.List Implements IVisitorServices.GetSearchList

        ' Builds and runs exactly the same query as GetList.
        Dim cmd As New SqlTransactionCommand(tran, _provider)
        cmd.QueryText = BuildSelectListQuery(cmd, Options)
        Return GetList(tran, cmd, Options)

    End Function

    ''' <summary>
    ''' Get list of visitor
    ''' </summary>
    ''' <param name="tran">Transaction</param>
    ''' <param name="cmd">Command object</param>
    ''' <param name="Options">Options object</param>
    ''' <returns>List of Visitor object</returns>
    Private Overloads Function GetList(ByVal tran As IServiceTransaction, ByVal cmd As SqlTransactionCommand, ByVal Options As IVisitorServices.GetListOptions) As Visitor.List

        ' Every query passed in must return id, uniqueGUID and all the text columns read below.
        ' The optional columns must also be present whenever Options asks for them.
        Dim List As New Visitor.List
        Dim dr As GenericSqlDataReader = cmd.ExecuteReader()
        Dim v As Visitor = Nothing
        ' The Using block disposes the reader even if mapping a row throws an exception.
        Using dr
            While dr.Read()
                v = New Visitor
                v.ID.Number = dr.GetInt64("id")
                v.ID.UniqueGUID = dr.GetGuid("uniqueGUID")
                v.VisitorIDNumber = dr.GetString(FIELD_VISITORIDNUMBER)
                v.FullName = dr.GetString(FIELD_FULLNAME)
                v.Company = dr.GetString(FIELD_COMPANY)
                v.Email = dr.GetString(FIELD_EMAIL)
                v.Phone = dr.GetString(FIELD_PHONE)
                v.Department = dr.GetString(FIELD_DEPARTMENT)
                v.Location = dr.GetString(FIELD_LOCATION)
                v.CellPhone = dr.GetString(FIELD_CELLPHONE)
                v.Description = dr.GetString(FIELD_DESCRIPTION)
                ' The stored integer is cast back to the enum that Save wrote with CInt.
                v.UserState = CType(dr.GetInt32(FIELD_USERSTATE), UserState.UserState)
                v.Citizenship = dr.GetString(FIELD_CITIZENSHIP)
                v.CarRegistrationNo = dr.GetString(FIELD_CAR_REGISTRATION_NO)
                ' BuildSelectListQuery selects the image column under the same flag, so this read
                ' finds the column.
                If Options.WithImage Then

                    Dim img As Drawing.Image = dr.GetImage(FIELD_VISITORIMAGE)
                    ' A 50×50 thumbnail replaces the full image, and the original is disposed once
                    ' it has been copied. A null image falls through to the Else branch and stays
                    ' Nothing.
                    If Not img Is Nothing AndAlso Options.IsThumbnailImage Then
                        v.VisitorImage = img.GetThumbnailImage(50, 50, Nothing, Nothing)
                        img.Dispose()
                    Else
                        v.VisitorImage = img
                    End If
                End If
                If Options.SignatureImage Then
                    v.SignatureImage = dr.GetImage(FIELD_SIGNATUREIMAGE)
                End If
                ' The template is read as raw bytes rather than as an image.
                If Options.FingerPrintTemplate Then
                    v.FingerPrintTemplate = dr.GetAllBytes(FIELD_FINGERPRINTTEMPLATE)
                End If
                List.Add(v)
            End While
        End Using
        Return List

    End Function

    ''' <summary>
    ''' Get dictionary of visitor
    ''' </summary>
    ''' <param name="tran">Transaction</param>
    ''' <param name="Options">Options object</param>
    ''' <returns>Dictionary object</returns>
    Public Function GetDictionary(ByVal tran As IServiceTransaction, ByVal Options As IVisitorServices.GetListOptions) As Visitor.Dictionary Implements IVisitorServices.GetDictionary

        Dim query As String = String.Empty
        Dim cmd As SqlTransactionCommand
        Dim list As Visitor.List
        Dim dic As New Visitor.Dictionary

        query = String.Format( _
              "SELECT * 
                           FROM {0}
                          WHERE {1} = 0", TABLE_NAME, "isrowdeleted")
        Dim selectQuery As String = query

        ' Restricts the query to the given ids after ToIdList keeps only the numeric entries. For
        ' example, "3, x,7" becomes "3,7".
        If Options.IncludedIDs <> String.Empty Then
            selectQuery = String.Format( _
              "SELECT * FROM {0} WHERE {1} = 0 AND id IN({2})", TABLE_NAME, "isrowdeleted", ToIdList(Options.IncludedIDs))
        End If
        cmd = New SqlTransactionCommand(tran, _provider, selectQuery)

        list = GetList(tran, cmd, Options)
        For Each v As Visitor In list
            ' The dictionary is keyed by the numeric ID.
            dic.Add(v.ID.Number, v)
        Next
        Return dic

    End Function

    ''' <summary>
    ''' Is visitor active or not
    ''' </summary>
    ''' <param name="session">Service session</param>
    ''' <param name="visitorName">Visitor name</param>
    ''' <param name="visitorCompany">Company name</param>
    ''' <returns>Boolean value indicates of visitor active</returns>
    Public Function IsVisitorActive(ByVal session As ServiceSession, ByVal visitorName As String, ByVal visitorCompany As String) As Boolean Implements IVisitorServices.IsVisitorActive

        ' The method returns False when at least one non-deleted row with userstate = 1 has
        ' exactly this name and company. It returns True otherwise, including when no such visitor
        ' exists.
        Dim isActive As Boolean = True
        Dim query As String = String.Empty
        ' Unlike Find, the name and company here are compared as stored, with no trimming or tab
        ' removal.
        query = "SELECT COUNT(*) FROM visitor WHERE isrowdeleted = 0 AND userstate = 1 AND fullname = @fullname AND company = @company"
        Dim cmd As New SqlTransactionCommand(session.Transaction, _provider, query)
        cmd.AddNamedParameter(FIELD_FULLNAME, visitorName)
        cmd.AddNamedParameter(FIELD_COMPANY, visitorCompany)
        Dim visitorCount As Int32 = cmd.ExecuteScalarInt32(0)
        If visitorCount > 0 Then
            isActive = False
        End If
        Return isActive

    End Function

    ''' <summary>
    ''' Active \Deactive the visitor
    ''' </summary>
    ''' <param name="session">Service session</param>
    ''' <param name="v">Visitor object</param>
    Public Sub ActiveDeactive(ByVal session As ServiceSession, ByVal v As Visitor) Implements IVisitorServices.ActiveDeactive
        ' Only userstate and needtosync are passed to the save command. The other visitor fields
        ' are not included.
        Dim cmd As New SqlSaveBOCommand(session.Transaction, _provider, v, TABLE_NAME)
        cmd.AddNamedParameter(FIELD_USERSTATE, CInt(v.UserState))
        cmd.AddNamedParameter("needtosync", 1, DbType.Int16)
        cmd.Execute()
    End Sub

    ''' <param name="session">Service session</param>
    ''' <param name="visitorName">Visitor name</param>
    ''' <param name="visitorCompany">Company name</param>
    ''' <param name="visitorIDNumber">Visitor Id Number</param>
    Public Function IsVisitorIDNumberIsExist(ByVal session As Alnovik.BusinessServices.ServiceSession, ByVal visitorName As String, ByVal visitorCompany As String, ByVal visitorIDNumber As String) As Boolean Implements SolveZo.BusinessServices.IVisitorServices.IsVisitorIDNumberIsExist
        Dim idNumberExists As Boolean = False
        Dim query As String = String.Empty
        ' Counts rows that carry the same ID number but differ in name or company, so the
        ' visitor's own row is never counted.
        query = "SELECT COUNT(*) FROM visitor WHERE isrowdeleted = 0 AND NOT (fullname = @fullname AND company = @company) AND visitoridnumber=@visitoridnumber"
        Dim cmd As New SqlTransactionCommand(session.Transaction, _provider, query)
        cmd.AddNamedParameter(FIELD_FULLNAME, visitorName)
        cmd.AddNamedParameter(FIELD_COMPANY, visitorCompany)
        cmd.AddNamedParameter(FIELD_VISITORIDNUMBER, visitorIDNumber)
        Dim visitIDNumberCount As Int32 = cmd.ExecuteScalarInt32(0)
        If visitIDNumberCount > 0 Then
            idNumberExists = True
        Else
            idNumberExists = False
        End If
        Return idNumberExists
    End Function

    ''' <summary>
    ''' Builds the select list query.
    ''' </summary>
    ''' <param name="Cmd">The command.</param>
    ''' <param name="options">The options.</param>
    ''' <returns></returns>
    Private Function BuildSelectListQuery(ByVal Cmd As SqlTransactionCommand, ByVal options As IVisitorServices.GetListOptions) As String

        ' The selected columns must cover every column that GetList reads, or the mapping fails.
        Dim builder As New SqlQuerySelectBuilder(TABLE_NAME, 0)
        builder.AddSelectField("id")
        builder.AddSelectField("uniqueGUID")
        builder.AddSelectField(FIELD_FULLNAME)
        builder.AddSelectField(FIELD_COMPANY)
        builder.AddSelectField(FIELD_EMAIL)
        builder.AddSelectField(FIELD_PHONE)
        builder.AddSelectField(FIELD_CELLPHONE)
        builder.AddSelectField(FIELD_DEPARTMENT)
        builder.AddSelectField(FIELD_LOCATION)
        builder.AddSelectField(FIELD_USERSTATE)
        builder.AddSelectField(FIELD_DESCRIPTION)
        builder.AddSelectField(FIELD_VISITORIDNUMBER)
        builder.AddSelectField(FIELD_CITIZENSHIP)
        builder.AddSelectField(FIELD_CAR_REGISTRATION_NO)
        ' Each optional column is selected under the same flag that GetList checks before reading
        ' it.
        If options.WithImage Then
            builder.AddSelectField(FIELD_VISITORIMAGE)
        End If
        If options.SignatureImage Then
            builder.AddSelectField(FIELD_SIGNATUREIMAGE)
        End If
        If options.FingerPrintTemplate Then
            builder.AddSelectField(FIELD_FINGERPRINTTEMPLATE)
        End If
        builder.AddWhereClause(String.Format("{0} = 0", "isrowdeleted"))
        If options.ResultType = IVisitorServices.ResultTypes.GenericResults Then

            ' A free-text search across the text columns, all sharing one parameter. Car
            ' registration number is not part of this search.
            builder.AddWhereClause(" fullname LIKE @filterfieldvalue OR company LIKE @filterfieldvalue OR email LIKE @filterfieldvalue OR phone LIKE @filterfieldvalue OR cellphone LIKE @filterfieldvalue OR department LIKE @filterfieldvalue OR location LIKE @filterfieldvalue OR description LIKE @filterfieldvalue OR visitoridnumber LIKE @filterfieldvalue OR citizenship LIKE @filterfieldvalue")
            ' The search value is wrapped in % for a contains match. For example, "ann" becomes
            ' "%ann%".
            Cmd.AddNamedParameter("@filterfieldvalue", "%" & options.FieldFilterValueAsString & "%")
        End If
        If options.ResultType = IVisitorServices.ResultTypes.VisitorIdNumber Then
            ' This mode adds the clause but no parameter. FindByIdNumber adds the exact value
            ' itself.
            builder.AddWhereClause(" visitorIdNumber = @filterfieldvalue")

        End If
        ' A LocationID of "0" means no location filter. Any other value keeps visitors with a
        ' non-deleted occasion at one of the listed locations, plus visitors with no non-deleted
        ' occasion at all.
        If options.LocationID <> "0" Then
            builder.AddWhereClause(" ( id IN(SELECT visitorid from visitoccasion WHERE isrowdeleted = 0 AND locationid in (" & ToIdList(options.LocationID) & ")) or id Not IN(SELECT visitorid from visitoccasion WHERE isrowdeleted = 0) ) ")
        End If
        ' Inactive maps to userstate 0 and Active to 1. Any other option adds no state filter.
        If options.UserState = IVisitorServices.UserStateOption.Inactive Then
            builder.AddWhereClause(" userstate = 0 ")
        Else
            If options.UserState = IVisitorServices.UserStateOption.Active Then
                builder.AddWhereClause(" userstate = 1 ")
            End If
        End If
        ' Results are ordered by full name.
        builder.SetOrderBy(FIELD_FULLNAME, True)

        Return builder.BuildSelectQuery()

    End Function

    ''' <summary>
    ''' Keeps only the numeric entries of a comma separated id list.
    ''' </summary>
    ''' <param name="ids">Comma separated ids</param>
    ''' <returns>Comma separated numeric ids</returns>
    Private Shared Function ToIdList(ByVal ids As String) As String
        ' Each comma-separated piece is trimmed and parsed as a Long. Pieces that do not parse are
        ' dropped, and the output is rebuilt from the parsed numbers. For example, " 12, abc ,007"
        ' gives "12,7", and Nothing gives an empty string.
        Dim numbers As New List(Of String)
        If ids IsNot Nothing Then
            For Each part As String In ids.Split(","c)
                Dim number As Long
                If Long.TryParse(part.Trim(), number) Then
                    numbers.Add(number.ToString())
                End If
            Next
        End If
        Return String.Join(",", numbers)
    End Function

    ''' <summary>
    ''' Finds the id number.
    ''' </summary>
    ''' <param name="tran">The tran.</param>
    ''' <param name="Options">The options.</param>
    ''' <returns></returns>
    Public Function FindByIdNumber(ByVal tran As Alnovik.BusinessServices.IServiceTransaction, Optional ByVal Options As IVisitorServices.GetListOptions = Nothing) As Visitor Implements IVisitorServices.FindByIdNumber

        Dim cmd As New SqlTransactionCommand(tran, _provider)

        cmd.QueryText = BuildSelectListQuery(cmd, Options)
        ' The value is added without % wildcards, to match the exact visitorIdNumber clause.
        cmd.AddNamedParameter("@filterfieldvalue", Options.FieldFilterValueAsString)
        Dim lstVisitor As Visitor.List = GetList(tran, cmd, Options)
        ' Only the first match is returned, which is the first by full-name order.
        If lstVisitor.Count = 0 Then
            Return Nothing
        End If
        Return lstVisitor.Item(0)
    End Function

    ''' <summary>
    ''' Get company list
    ''' </summary>
    ''' <param name="tran">Transaction</param>
    ''' <returns>List of of Company</returns>
    Public Function GetCompanyList(ByVal tran As Alnovik.BusinessServices.IServiceTransaction) As System.Collections.Generic.List(Of String) Implements SolveZo.BusinessServices.IVisitorServices.GetCompanyList

        Dim query As String = String.Empty
        ' Lists distinct companies of non-deleted visitors with userstate 0.
        query = "SELECT DISTINCT [company] FROM visitor WHERE isrowdeleted = 0 AND userstate = 0"
        Dim cmd As New SqlTransactionCommand(tran, _provider)
        cmd.QueryText = query
        Dim companyList As New List(Of String)
        Dim dr As GenericSqlDataReader = cmd.ExecuteReader()
        Using dr
            While dr.Read()
                companyList.Add(dr.GetString(FIELD_COMPANY))
            End While
        End Using
        Return companyList

    End Function

    ''' <summary>
    ''' Get department list
    ''' </summary>
    ''' <param name="tran">Transaction</param>
    ''' <returns>List of of Department</returns>
    Public Function GetDepartmentList(ByVal tran As Alnovik.BusinessServices.IServiceTransaction) As System.Collections.Generic.List(Of String) Implements SolveZo.BusinessServices.IVisitorServices.GetDepartmentList

        Dim query As String = String.Empty
        ' Same pattern as the company list, using the department column.
        query = "SELECT DISTINCT [department] FROM visitor WHERE isrowdeleted = 0 AND userstate = 0"
        Dim cmd As New SqlTransactionCommand(tran, _provider)
        cmd.QueryText = query
        Dim DepartmentList As New List(Of String)
        Dim dr As GenericSqlDataReader = cmd.ExecuteReader()
        Using dr
            While dr.Read()
                DepartmentList.Add(dr.GetString(FIELD_DEPARTMENT))
            End While
        End Using
        Return DepartmentList

    End Function

    ''' <summary>
    ''' Get location list
    ''' </summary>
    ''' <param name="tran">Transaction</param>
    ''' <returns>List of of Location</returns>
    Public Function GetLocationList(ByVal tran As Alnovik.BusinessServices.IServiceTransaction) As System.Collections.Generic.List(Of String) Implements SolveZo.BusinessServices.IVisitorServices.GetLocationList

        Dim query As String = String.Empty
        ' Same pattern as the company list, using the location column.
        query = "SELECT DISTINCT [location] FROM visitor WHERE isrowdeleted = 0 AND userstate = 0"
        Dim cmd As New SqlTransactionCommand(tran, _provider)
        cmd.QueryText = query
        Dim LocationList As New List(Of String)
        Dim dr As GenericSqlDataReader = cmd.ExecuteReader()
        Using dr
            While dr.Read()
                LocationList.Add(dr.GetString(FIELD_LOCATION))
            End While
        End Using
        Return LocationList

    End Function

    ''' <summary>
    ''' Merge visitor(s)
    ''' </summary>
    ''' <param name="tran">Transaction</param>
    ''' <param name="mergeIntoVisitor">Visitor Object, merge into this visitor object</param>
    ''' <param name="mergedVisitorList">List of Visitor</param>
    Public Sub Merge(ByVal tran As Alnovik.BusinessServices.IServiceTransaction, ByVal mergeIntoVisitor As Visitor, ByVal mergedVisitorList As Visitor.List) Implements SolveZo.BusinessServices.IVisitorServices.Merge
        ' Builds a comma-separated list of the merged visitors' numeric IDs. For example, IDs 4
        ' and 9 give "4,9".
        Dim ids As String = String.Empty
        For Each v As Visitor In mergedVisitorList
            If ids = String.Empty Then
                ids &= v.ID.Number
            Else
                ids &= "," & v.ID.Number
            End If
        Next
        Dim query As String = String.Empty
        ' The occasions are moved to the target visitor first, and then the merged visitors are
        ' soft-deleted. Both statements use the same ID list through {0}.
        query = " UPDATE visitoccasion SET visitorid=@visitorid, [needtosync]=1 WHERE visitorid IN({0});" & Environment.NewLine
        query &= " UPDATE visitor SET [isrowdeleted]=1, [needtosync]=1 WHERE id IN({0});"
        query = String.Format(query, ids)
        Dim cmd As New SqlTransactionCommand(tran, _provider)
        cmd.QueryText = query
        ' The target ID is the only value passed as a parameter. The merged IDs are inserted
        ' directly into the text.
        cmd.AddNamedParameter("visitorid", mergeIntoVisitor.ID.Number)
        cmd.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' Update the visitor by Id number
    ''' </summary>
    ''' <param name="tran">Transaction</param>
    ''' <param name="visitorName">Visitor name</param>
    ''' <param name="companyName">Company name</param>
    ''' <param name="idCardNumber">ID card number</param>
    Public Sub UpdateByIDCardNumber(ByVal tran As Alnovik.BusinessServices.IServiceTransaction, ByVal visitorName As String, ByVal companyName As String, ByVal idCardNumber As String) Implements SolveZo.BusinessServices.IVisitorServices.UpdateByIDCardNumber
        Dim query As String = String.Empty
        ' Every non-deleted row with this ID number is renamed, so several rows can change in one
        ' call.
        query = "UPDATE visitor SET 
                            fullname = @fullname, 
                            company = @company,
                            [needtosync]=1 
             WHERE isrowdeleted = 0 
               AND visitoridnumber = @visitoridnumber"
        Dim cmd As New SqlTransactionCommand(tran, _provider)
        cmd.QueryText = query
        cmd.AddNamedParameter(FIELD_FULLNAME, visitorName)
        cmd.AddNamedParameter(FIELD_COMPANY, companyName)
        cmd.AddNamedParameter(FIELD_VISITORIDNUMBER, idCardNumber)
        cmd.ExecuteNonQuery()
    End Sub

    ' End of Public methods =============================
End Class
