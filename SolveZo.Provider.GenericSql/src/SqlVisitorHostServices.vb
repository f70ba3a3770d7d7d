' Builds SQL text for listing visitors, optionally joined with their hosts and visit occasions,
' and runs it through the provider on the caller's session transaction. GetList picks a fixed
' constant query, adds user-state and name-prefix filters, and maps each row into a VisitorHost
' object. GetDataTable instead dispatches to one of four query builders and returns the raw rows
' in a DataTable that starts with a blank row. In GetList, LocalOption chooses both the query and
' which columns are read, so a query and its mapping must change together. The only state is the
' provider passed to the constructor.
Imports System.Text
Imports System.Collections.Generic

Imports Alnovik
Imports Alnovik.BusinessServices
Imports Alnovik.Provider
Imports Alnovik.Provider.GenericSql

Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices

''' <summary>
''' Implements IVisitorHostServices on a generic SQL provider. Each call builds its SQL as text and
''' executes it on the session's transaction, and the class keeps nothing between calls except the
''' provider.
''' </summary>
Public Class SqlVisitorHostServices
    Implements IVisitorHostServices

    ''' <summary>
    ''' Passed into every SqlTransactionCommand this class creates. It is set once by the
    ''' constructor and never reassigned here.
    ''' </summary>
    Dim _provider As IDBProvider

    Public Sub New(ByVal provider As IDBProvider)
        _provider = provider
    End Sub

    Public Const TABLE_NAME_VISITOR As String = "visitor"
    Public Const TABLE_NAME_HOST As String = "host"
    Public Const TABLE_NAME_VISITOCCASION As String = "visitoccasion"

    ''Visitor

    Public Const FIELD_VISITOCCASIONID As String = "visitoccasionId"
    ''' <summary>
    ''' The FIELD_ names are the column names GetList looks up on each row. The aliases in the
    ''' constant queries below must keep these spellings, or those lookups will not find their
    ''' columns.
    ''' </summary>
    Friend Const FIELD_VISITORID As String = "visitorid"
    Friend Const FIELD_HOSTID As String = "hostid"
    Public Const FIELD_VISITORFULLNAME As String = "fullname"
    Public Const FIELD_COMPANY As String = "company"
    Public Const FIELD_HOSTNAME As String = "Hostname"
    Public Const FIELD_VISITORIDNUMBER As String = "visitoridnumber"
    Public Const FIELD_EMAIL As String = "email"
    Public Const FIELD_PHONE As String = "phone"
    Public Const FIELD_CELLPHONE As String = "cellphone"
    Public Const FIELD_DEPARTMENT As String = "department"
    Public Const FIELD_LOCATION As String = "location"
    Public Const FIELD_USERSTATE As String = "userstate"
    Public Const FIELD_DESCRIPTION As String = "description"
    Public Const FIELD_VISITORIMAGE As String = "visitorimage"
    Public Const FIELD_NOTSENDNOTIFICATION As String = "notsendnotification"
    Public Const FIELD_CITIZENSHIP As String = "citizenship"
    Public Const FIELD_CAR_REGISTRATION_NO As String = "carregistrationno"

    ''' <summary>
    ''' A three-branch UNION ALL tagged by the id column: 0 for validated prebooked occasions, 1 for
    ''' occasions without a prebook date, and 2 for every visitor with no host (hostid 0, empty
    ''' hostname). The outer SELECT over the derived table X ends in WHERE 1=1, so
    ''' QueryVisitorHostJoin can append each filter starting with AND. Branch 2 fills the occasion
    ''' columns with typed constants (SmallInt, BigInt) so that all branches yield matching column
    ''' types. isnull turns a missing pincode into 0.
    ''' </summary>
    Private Const QUERY_SELECT_VISITOR_HOST_FROM_VISITOCCASION As String = _
                                "SELECT id, visitorid, hostid, fullname, hostname, company, email, phone, " & _
                                        "department, location, cellphone, citizenship, carregistrationno, " & _
                                        "description, userstate, visitorimage, visitoridnumber, " & _
                                        "preebookvisitdate, vaildtotime, visitoccasionId, dontshowatweb, " & _
                                        "locationid, notsendnotification, prebookconfirmid, isvalidated,accessgroupvisitorid ,accessgroupvisitorname,isnull(pincode,0) pincode " & _
                                        "FROM( " & _
                                        "SELECT 0 As id, visitorid, hostid, visitor.fullname, host.fullname AS hostname, " & _
                                        "visitor.company, visitor.email, visitor.phone, " & _
                                        "visitor.department, visitor.location, visitor.cellphone, citizenship, visitor.carregistrationno," & _
                                        "CAST(visitor.description As nvarchar(max)) As description, " & _
                                        "visitor.userstate, visitorimage, visitoridnumber, visitoccasion.preebookvisitdate, visitoccasion.vaildtotime," & _
                                        "visitoccasion.id As visitoccasionId, visitoccasion.dontshowatweb As dontshowatweb, locationid, " & _
                                        "Host.notsendnotification As notsendnotification, prebookconfirmid, isvalidated ,visitoccasion.accessgroupvisitorid As accessgroupvisitorid ,visitoccasion.accessgroupvisitorname As accessgroupvisitorname,isnull(pincode,0) pincode FROM " & _
                                        "visitoccasion INNER JOIN visitor ON  visitor.id  = visitoccasion.visitorid " & _
                                        "INNER JOIN host ON visitoccasion.hostid = Host.id " & _
                                        "WHERE NOT preebookvisitdate Is Null AND isvalidated = 1 AND visitor.fullname<>'xxxxxxx' " & _
                                        "UNION All " & _
                                        "SELECT 1 As id, visitorid, hostid, visitor.fullname, host.fullname AS hostname, " & _
                                        "visitor.company, visitor.email, visitor.phone, " & _
                                        "visitor.department, visitor.location, visitor.cellphone, visitor.citizenship, visitor.carregistrationno," & _
                                        "CAST(visitor.description As nvarchar(max)) As description, " & _
                                        "visitor.userstate, visitorimage, visitoridnumber, preebookvisitdate, vaildtotime," & _
                                        "visitoccasion.id As visitoccasionId, visitoccasion.dontshowatweb As dontshowatweb, locationid, " & _
                                        "Host.notsendnotification As notsendnotification, prebookconfirmid, isvalidated ,visitoccasion.accessgroupvisitorid As accessgroupvisitorid ,visitoccasion.accessgroupvisitorname As accessgroupvisitorname,isnull(pincode,0) pincode FROM " & _
                                        "visitoccasion INNER JOIN visitor ON  visitor.id  = visitoccasion.visitorid " & _
                                        "INNER JOIN host ON visitoccasion.hostid = Host.id " & _
                                        "WHERE preebookvisitdate Is Null /* AND NOT endtime Is Null */AND visitor.fullname<>'xxxxxxx' " & _
                                        "UNION All " & _
                                        "SELECT 2 As id, visitor.id As visitorid, 0 As hostid, visitor.fullname, '' AS hostname, " & _
                                        "visitor.company, visitor.email, visitor.phone, " & _
                                        "visitor.department, visitor.location, visitor.cellphone, visitor.citizenship, visitor.carregistrationno," & _
                                        "CAST(visitor.description As nvarchar(max)) As description, " & _
                                        "visitor.userstate, visitorimage, visitoridnumber, null as preebookvisitdate, null as vaildtotime," & _
                                        "0 As visitoccasionId, CAST(0 As SmallInt) As dontshowatweb, CAST(0 As BigInt) As locationid, CAST(0 As SmallInt)  As notsendnotification, '' As prebookconfirmid, CAST(1 As SmallInt) As isvalidated ,0 As accessgroupvisitorid ,'No Access' As accessgroupvisitorname, 0 pincode " & _
                                        "FROM visitor WHERE visitor.fullname<>'xxxxxxx' )X WHERE 1=1 "

    ''' <summary>
    ''' Visitors with a validated prebooked occasion, together with their host. Visitor is RIGHT
    ''' OUTER joined, but the WHERE test for a non-null preebookvisitdate drops visitors with no
    ''' matching occasion, because their occasion columns come back null. DISTINCT collapses
    ''' duplicate joined rows, and the text ends in a WHERE condition so the caller can append AND
    ''' clauses.
    ''' </summary>
    Private Const QUERY_SELECT_PREBOOKED_VISITORS_HOST_FROM_VISITOCCASION As String = _
                            "SELECT DISTINCT visitor.id As visitorid, host.id As hostid, visitor.fullname, " & _
                                            "host.fullname AS hostname, visitor.company, visitor.citizenship, visitor.carregistrationno,visitor.email, visitor.phone, " & _
                                            "visitor.department, visitor.location, visitor.cellphone, CAST(visitor.description As nvarchar(max)) As description, " & _
                                            "visitor.userstate, visitor.visitorimage, visitor.visitoridnumber, preebookvisitdate, vaildtotime, " & _
                                            "visitoccasion.id As visitoccasionId, dontshowatweb, locationid, notsendnotification, " & _
                                            "prebookconfirmid, isvalidated,visitoccasion.accessgroupvisitorid As accessgroupvisitorid ,visitoccasion.accessgroupvisitorname As accessgroupvisitorname,isnull(visitoccasion.pincode,0) pincode FROM " & _
                                            "visitoccasion INNER JOIN host ON visitoccasion.hostid = host.id " & _
                                            "RIGHT OUTER JOIN visitor ON visitoccasion.visitorid = visitor.id " & _
                                            "WHERE (NOT preebookvisitdate Is Null) AND isvalidated = 1 "


    ''' <summary>
    ''' All visitors, with no host columns. The occasion columns are constants so that these rows
    ''' still carry every column GetList reads for all options. WHERE 1 = 1 lets the caller append
    ''' AND filters.
    ''' </summary>
    Private Const QUERY_SELECT_VISITORS As String = "SELECT DISTINCT visitor.id As visitorid, visitor.fullname, " & _
                                            "visitor.company, visitor.email, visitor.phone, visitor.department, visitor.citizenship, " & _
                                            "visitor.carregistrationno,visitor.location, visitor.cellphone, CAST(visitor.description As nvarchar(max)) As description ," & _
                                            "visitor.userstate, visitor.visitorimage, visitor.visitoridnumber, " & _
                                            "null as preebookvisitdate, null as vaildtotime, " & _
                                            "0 As visitoccasionId, CAST(0 As SmallInt) As dontshowatweb, CAST(0 As BigInt) As locationid, " & _
                                            "CAST(0 As SmallInt)  As notsendnotification,  '' As prebookconfirmid, CAST(1 As SmallInt) As isvalidated ,0 As accessgroupvisitorid ,'No Access' As accessgroupvisitorname, 0 pincode  " & _
                                            "FROM visitor WHERE  1 = 1 "

    ''' <summary>
    ''' Visitors with at least one occasion that has started (starttime2 set), has not ended
    ''' (endtime null) and was not prebooked. The IN subquery keeps one row per visitor even when
    ''' that visitor has several open occasions. QueryVisitorHostJoin returns this text without
    ''' appending any filter.
    ''' </summary>
    Private Const QUERY_SELECT_LOGGEDIN_VISITORS As String = "SELECT visitor.id As visitorid, visitor.fullname, " & _
                                            "visitor.company, visitor.email, visitor.phone, visitor.department, visitor.citizenship, " & _
                                            "visitor.carregistrationno,visitor.location, visitor.cellphone, CAST(visitor.description As nvarchar(max)) As description ," & _
                                            "visitor.userstate, visitor.visitoridnumber, visitor.visitorimage, " & _
                                            "null as preebookvisitdate, null as vaildtotime," & _
                                            "0 As visitoccasionId, CAST(0 As SmallInt) As dontshowatweb, CAST(0 As BigInt) As locationid, " & _
                                            "CAST(0 As SmallInt)  As notsendnotification,  '' As prebookconfirmid, CAST(1 As SmallInt) As isvalidated ,0 As accessgroupvisitorid ,'No Access' As accessgroupvisitorname,0 pincode " & _
                                            "FROM visitor WHERE  visitor.id IN(" & _
                                            "SELECT visitorid FROM visitoccasion " & _
                                            "WHERE endtime Is Null AND preebookvisitdate Is Null And starttime2 is not null)"

    ''' <summary>
    ''' Builds the SQL from options, wraps it in a command on the session's transaction, and passes
    ''' it to the private GetList. That method uses the same options to decide which columns to
    ''' read, so the query and the mapping stay in step.
    ''' </summary>
    Public Function GetList(ByVal session As ServiceSession, ByVal options As BusinessServices.IVisitorHostServices.GetListOptions) As System.Collections.Generic.List(Of BusinessObjects.VisitorHost) Implements _
                                                    BusinessServices.IVisitorHostServices.GetList

        Dim cmd As New SqlTransactionCommand(session.Transaction, _provider, QueryVisitorHostJoin(options))
        Return GetList(session, options, cmd)

    End Function

    ''' <summary>
    ''' Chooses the constant query for options.LocalOption and appends filters. Example: UserState
    ''' Employee and FieldFilterValue ab'c with the default option give "... AND userstate = 1 AND
    ''' visitor.fullname Like 'ab''c%' ORDER BY visitor.fullname".
    ''' </summary>
    Private Function QueryVisitorHostJoin(ByVal options As BusinessServices.IVisitorHostServices.GetListOptions) As String
        Dim userStateFilter As String = String.Empty


        ' UserState Visitor maps to userstate 0 and Employee maps to 1. Any other value leaves the
        ' filter empty, so both kinds are returned.
        If options.UserState = BusinessServices.IVisitorHostServices.UserStateOption.Visitor Then
            userStateFilter = " AND userstate = 0"
        ElseIf options.UserState = BusinessServices.IVisitorHostServices.UserStateOption.Employee Then
            userStateFilter = " AND userstate = 1"
        End If

        Select Case options.LocalOption
            Case BusinessServices.IVisitorHostServices.LocalListOption.VisitorWithHost

                ' The name filter is a prefix match: the value goes through CStr, each single
                ' quote is doubled so the value stays inside the SQL string literal, and % is
                ' appended. Ordering by id lists branch 0 rows first, then 1, then 2. Within a
                ' branch the highest visitoccasionId comes first.
                Return QUERY_SELECT_VISITOR_HOST_FROM_VISITOCCASION & userStateFilter & " AND fullname Like '" & Replace(CStr(options.FieldFilterValue), "'", "''") & "%' ORDER BY id, visitoccasionId Desc, fullname ASC"

            Case BusinessServices.IVisitorHostServices.LocalListOption.PrebookedVisitor
                ' fullname is qualified with visitor. here because host.fullname is also in scope
                ' in this joined query.
                Return QUERY_SELECT_PREBOOKED_VISITORS_HOST_FROM_VISITOCCASION & userStateFilter & " AND visitor.fullname  Like '" & Replace(CStr(options.FieldFilterValue), "'", "''") & "%'  ORDER BY visitor.fullname ASC"


            Case BusinessServices.IVisitorHostServices.LocalListOption.LoggedInVisitor

                ' No user-state or name filter is added for this option, so every visitor with an
                ' open walk-in occasion is listed.
                Return QUERY_SELECT_LOGGEDIN_VISITORS

            Case Else
                ' Every option other than the three above, VisitorOnly included, lists all
                ' visitors filtered by user state and name prefix, ordered by name.
                Return QUERY_SELECT_VISITORS & userStateFilter & " AND visitor.fullname Like '" & Replace(CStr(options.FieldFilterValue), "'", "''") & "%' ORDER BY visitor.fullname"
        End Select
    End Function

    ''' <summary>
    ''' Reads every row of the command's result into a new VisitorHost. The Using block disposes the
    ''' reader when the loop ends or a read throws. An empty result gives an empty list, never
    ''' Nothing.
    ''' </summary>
    Private Function GetList(ByVal session As ServiceSession, ByVal options As IVisitorHostServices.GetListOptions, ByVal cmd As SqlTransactionCommand) As List(Of VisitorHost)

        Dim res As New List(Of VisitorHost)
        Dim reader As GenericSqlDataReader = cmd.ExecuteReader()
        Dim vo As VisitorHost = Nothing

        Using reader
            While reader.Read()
                vo = New VisitorHost()
                vo.VisitorID = reader.GetInt64(FIELD_VISITORID)
                ' hostid and Hostname are read only for the two joined options.
                ' QUERY_SELECT_VISITORS and QUERY_SELECT_LOGGEDIN_VISITORS select neither column,
                ' so there is nothing to read for the other options.
                If options.LocalOption = BusinessServices.IVisitorHostServices.LocalListOption.VisitorWithHost OrElse _
                    options.LocalOption = BusinessServices.IVisitorHostServices.LocalListOption.PrebookedVisitor Then
                    vo.HostID = reader.GetInt64(FIELD_HOSTID)
                    vo.HostName = reader.GetString(FIELD_HOSTNAME)
                End If
                vo.VisitorFullName = reader.GetString(FIELD_VISITORFULLNAME)
                vo.Company = reader.GetString(FIELD_COMPANY)
                vo.VisitorIDNumber = reader.GetString(FIELD_VISITORIDNUMBER)
                vo.Email = reader.GetString(FIELD_EMAIL)
                vo.Phone = reader.GetString(FIELD_PHONE)
                vo.Department = reader.GetString(FIELD_DEPARTMENT)
                vo.Location = reader.GetString(FIELD_LOCATION)
                vo.Cellphone = reader.GetString(FIELD_CELLPHONE)
                vo.Description = reader.GetString(FIELD_DESCRIPTION)
                vo.Citizenship = reader.GetString(FIELD_CITIZENSHIP)
                vo.CarRegistrationNo = reader.GetString(FIELD_CAR_REGISTRATION_NO)
                ' The image column is read only when the caller asks for it; otherwise
                ' Visitorimage is left unset.
                If options.WithImage Then
                    vo.Visitorimage = reader.GetImage(FIELD_VISITORIMAGE)
                End If
                ' userstate is read as an Int32 and cast to the UserState enum. The query filters
                ' in this class treat 0 as visitor and 1 as employee.
                vo.UserState = CType(reader.GetInt32(FIELD_USERSTATE), BusinessObjects.UserState.UserState)
                vo.NotSendNotification = reader.GetInt16Boolean(FIELD_NOTSENDNOTIFICATION)
                ' Occasion columns are mapped only for the joined options. IsPrebooked depends on
                ' whether preebookvisitdate is non-null. Example: a branch 1 row from the host
                ' query has a null prebook date, so IsPrebooked is False and PrebookedTime is
                ' Nothing, while VisitOccassionID still holds the occasion's id. A branch 2 row
                ' gets 0 there.
                If options.LocalOption = BusinessServices.IVisitorHostServices.LocalListOption.PrebookedVisitor OrElse _
                    options.LocalOption = BusinessServices.IVisitorHostServices.LocalListOption.VisitorWithHost Then
                    vo.IsPrebooked = reader.GetNullableDateTime("preebookvisitdate").HasValue
                    vo.PrebookedTime = reader.GetNullableDateTime("preebookvisitdate")
                    vo.ValidToTime = reader.GetNullableDateTime("vaildtotime")
                    vo.VisitOccassionID = reader.GetInt64(FIELD_VISITOCCASIONID)
                End If
                ' These columns are read for every option. The visitor-only queries supply them as
                ' constants (dontshowatweb 0, locationid 0, prebookconfirmid empty, isvalidated 1,
                ' access group 0 and 'No Access', pincode 0), so each query must keep selecting
                ' them.
                vo.IsDontShow = reader.GetInt16Boolean("dontshowatweb")
                vo.LocationID = reader.GetInt64("locationid")
                vo.PrebookConfirmID = reader.GetString("prebookconfirmid")
                vo.IsValidated = reader.GetInt16Boolean("isvalidated")
                vo.AccessgroupvisitorId = reader.GetInt32("accessgroupvisitorid")
                vo.AccessgroupvisitorName = reader.GetString("accessgroupvisitorname")
                ' pincode is 0 when the occasion has none, because every query wraps it in isnull
                ' or selects the constant 0.
                vo.PinCode = reader.GetInt32("pincode")
                res.Add(vo)
            End While
        End Using
        Return res
    End Function

    ''' <summary>
    ''' Returns the rows from the GetQuery builders as a DataTable named AutoCompleteVisitorHost,
    ''' with a blank first row.
    ''' </summary>
    Public Function GetDataTable(ByVal session As ServiceSession, ByVal options As BusinessServices.IVisitorHostServices.GetListOptions) As System.Data.DataTable Implements _
                                                    BusinessServices.IVisitorHostServices.GetDataTable
        Dim sql As String = GetQuery(options)
        Dim cmd As New SqlTransactionCommand(session.Transaction, _provider)
        cmd.QueryText = sql
        Dim reader As GenericSqlDataReader = cmd.ExecuteReader()
        Dim dt As New DataTable("AutoCompleteVisitorHost")

        ' dt.Load takes its column names and types from the query. The columns are therefore the
        ' bracketed aliases, such as visitorname and IsPrebooked, not the FIELD_ constants that
        ' GetList uses.
        dt.Load(reader.GetIDataReader)

        ' Columns loaded from the reader may carry non-null constraints from the schema. Every
        ' column is opened to nulls before the empty row is inserted, since that row holds no
        ' values. Reversing these two steps would make the insert break those constraints.
        For Each col As DataColumn In dt.Columns
            col.AllowDBNull = True
        Next

        ' The blank row goes to index 0, ahead of all query rows. A query returning three rows
        ' therefore gives a table of four, with the first one empty.
        Dim NewRw As DataRow = dt.NewRow
        dt.Rows.InsertAt(NewRw, 0)

        Return dt

    End Function

    ''' <summary>
    ''' Dispatches on LocalOption to one of four builders. All four select the same 24 column names
    ''' in the same order, so the DataTable's shape does not depend on the option. Any other option
    ''' yields an empty query text.
    ''' </summary>
    Private Function GetQuery(ByVal options As BusinessServices.IVisitorHostServices.GetListOptions) As String
        Select Case options.LocalOption
            Case BusinessServices.IVisitorHostServices.LocalListOption.VisitorOnly
                Return GetVisitorOnlyQuery(options)
            Case BusinessServices.IVisitorHostServices.LocalListOption.VisitorWithHost
                Return GetVisitorWithHostQuery(options)
            Case BusinessServices.IVisitorHostServices.LocalListOption.PrebookedVisitor
                Return GetPrebookedVisitorQuery(options)
            Case BusinessServices.IVisitorHostServices.LocalListOption.LoggedInVisitor
                Return GetLoggedInVisitorQuery(options)
            Case Else
                Return String.Empty
        End Select
    End Function

    ''' <summary>
    ''' Lists visitors not marked deleted, one row each, with hostid 0 and constant occasion
    ''' columns, ordered by name. Only the user-state option is applied here. The {0} slot sits
    ''' right after the last WHERE condition, so whatever fills it must begin with And.
    ''' </summary>
    Private Function GetVisitorOnlyQuery(ByVal Options As BusinessServices.IVisitorHostServices.GetListOptions) As String
        Dim str As String = " SELECT 0 As [id], " & _
                                    " [id] As [visitorid], " & _
                                    "0 As [hostid], " & _
                                    "[visitor].[fullname] As [visitorname], " & _
                                    "[visitor].[company], " & _
                                    " [visitor].[email], " & _
                                    " [visitor].[phone], " & _
                                    " [visitor].[department], " & _
                                    " [visitor].[location], " & _
                                    " [visitor].[cellphone], " & _
                                    " [visitor].[description], " & _
                                    " [visitor].[userstate], " & _
                                    " [visitor].[visitoridnumber], " & _
                                    " [visitor].[citizenship], " & _
                                    "[visitor].[carregistrationno], " & _
                                    "'' AS [hostname], " & _
                                    " 0 As [visitoccasionId], " & _
                                    "0 As [IsPrebooked], " & _
                                    "null as preebookvisitdate, " & _
                                    "null as vaildtotime" & _
                                    ",null as [accessgroupvisitorid]" & _
                                    ",null as [accessgroupvisitorname]" & _
                                    ",null as [locationid]" & _
                                    ",0 pincode " & _
                                    " FROM [visitor] " & _
                                    " WHERE [visitor].[fullname]<>'xxxxxxx' AND " & _
                                    "       [visitor].[isrowdeleted] = 0 " & _
                                    " {0}" & _
                                    " ORDER BY [visitor].[fullname] ASC"
        Dim userStateFilter As String = String.Empty

        If Options.UserState = BusinessServices.IVisitorHostServices.UserStateOption.Visitor Then 'visitor
            userStateFilter = " And visitor.userstate=0"
        ElseIf Options.UserState = BusinessServices.IVisitorHostServices.UserStateOption.Employee Then   'employee
            userStateFilter = " And visitor.userstate=1"
        End If
        ' A blank userStateFilter replaces {0} with nothing, which leaves the WHERE clause
        ' complete.
        str = String.Format(str, userStateFilter)

        Return str
    End Function

    ''' <summary>
    ''' Builds a three-branch UNION ALL like the GetList host query, but narrower. Branch 0 takes
    ''' validated occasions prebooked for today, branch 1 takes occasions with no prebook date that
    ''' have a starttime2, and branch 2 takes every visitor with no host; all three skip rows marked
    ''' deleted. The outer Group By covers every column except visitoccasionId, which is reduced
    ''' with Max. Several occasions that match in all other columns therefore become one row
    ''' carrying the highest occasion id. Description is cast identically in the SELECT and the
    ''' Group By so the two expressions match.
    ''' </summary>
    Private Function GetVisitorWithHostQuery(ByVal Options As BusinessServices.IVisitorHostServices.GetListOptions) As String
        Dim str As String = " SELECT [id], " & _
                                         "[visitorid], " & _
                                         "[hostid], " & _
                                         "[visitorname], " & _
                                         "[company], " & _
                                         "[email], " & _
                                         "[phone], " & _
                                         "[department], " & _
                                         "[location], " & _
                                         "[cellphone], " & _
                                         "CAST([description] AS varchar(max)) As [description], " & _
                                         "[userstate], " & _
                                         "[visitoridnumber], " & _
                                         "[citizenship], " & _
                                         "[carregistrationno], " & _
                                         "[hostname], " & _
                                         "Max([visitoccasionId]) As [visitoccasionId], " & _
                                         "[IsPrebooked], " & _
                                         "[preebookvisitdate], " & _
                                         "[vaildtotime], " & _
                                         "[accessgroupvisitorid], " & _
                                         "[accessgroupvisitorname]," & _
                                         "[locationid]," & _
                                         "[pincode]" & _
                                         " FROM( " & _
                                         " SELECT 0 As [id], " & _
                                         " [visitorid], " & _
                                         "[hostid], " & _
                                         "[visitor].[fullname] As [visitorname], " & _
                                         "[visitor].[company], " & _
                                         " [visitor].[email], " & _
                                         " [visitor].[phone], " & _
                                         " [visitor].[department], " & _
                                         " [visitor].[location], " & _
                                         " [visitor].[cellphone], " & _
                                         " [visitor].[description], " & _
                                         " [visitor].[userstate], " & _
                                         " [visitor].[visitoridnumber], " & _
                                         " [visitor].[citizenship], " & _
                                         "[visitor].[carregistrationno], " & _
                                         "[host].[fullname] AS [hostname], " & _
                                         " [visitoccasion].[id] As [visitoccasionId], " & _
                                         "1 As [IsPrebooked], " & _
                                         "preebookvisitdate, " & _
                                         "vaildtotime, " & _
                                         "[accessgroupvisitorid], " & _
                                         "[accessgroupvisitorname]," & _
                                         "[locationid],isnull(pincode,0) pincode " & _
                                         " FROM visitoccasion " & _
                                         "      INNER JOIN [visitor] ON  [visitor].[id]  = [visitoccasion].[visitorid] " & _
                                         "      INNER JOIN [host] ON [host].[id] = [visitoccasion].[hostid] " & _
                                         " WHERE Not [preebookvisitdate] Is Null And " & _
                                         "       [isvalidated] = 1  And " & _
                                         "       CONVERT(VARCHAR(11),[preebookvisitdate],106)= CONVERT(VARCHAR(11),GETDATE(),106) And " & _
                                         "       [visitor].[fullname]<>'xxxxxxx' AND " & _
                                         "       [visitor].[isrowdeleted] = 0 AND " & _
                                         "       [host].[isrowdeleted] = 0 AND " & _
                                         "       [visitoccasion].[isrowdeleted] = 0 " & _
                                         "       {0} " & _
                                         "       {1} " & _
                                         "       {2} " & _
                                         " UNION All " & _
                                         " SELECT 1 As [id], " & _
                                         " [visitorid], " & _
                                         "[hostid], " & _
                                         "[visitor].[fullname] As [visitorname], " & _
                                         "[visitor].[company], " & _
                                         " [visitor].[email], " & _
                                         " [visitor].[phone], " & _
                                         " [visitor].[department], " & _
                                         " [visitor].[location], " & _
                                         " [visitor].[cellphone], " & _
                                         " [visitor].[description], " & _
                                         " [visitor].[userstate], " & _
                                         " [visitor].[visitoridnumber], " & _
                                         " [visitor].[citizenship], " & _
                                         "[visitor].[carregistrationno], " & _
                                         "[host].[fullname] AS [hostname], " & _
                                         " [visitoccasion].[id] As [visitoccasionId], " & _
                                         "0 As [IsPrebooked], " & _
                                         "[preebookvisitdate], " & _
                                         "[vaildtotime], " & _
                                         "[accessgroupvisitorid], " & _
                                         "[accessgroupvisitorname]," & _
                                         "[locationid],isnull(pincode,0) pincode " & _
                                         " FROM [visitoccasion] " & _
                                         "      INNER JOIN [visitor] ON  [visitor].[id]  = [visitoccasion].[visitorid] " & _
                                         "      INNER JOIN [host] ON [host].[id] = [visitoccasion].[hostid]  " & _
                                         " WHERE [preebookvisitdate] Is Null AND Not [starttime2] Is Null AND " & _
                                         "      [visitor].[fullname]<>'xxxxxxx' AND " & _
                                         "       [visitor].[isrowdeleted] = 0 AND " & _
                                         "       [host].[isrowdeleted] = 0 AND " & _
                                         "       [visitoccasion].[isrowdeleted] = 0 " & _
                                         "       {0} " & _
                                         "       {1} " & _
                                         "       {2} " & _
                                         " UNION All " & _
                                         " SELECT 2 As [id], " & _
                                         " [id] As [visitorid], " & _
                                         "0 As [hostid], " & _
                                         "[visitor].[fullname] As [visitorname], " & _
                                         "[visitor].[company], " & _
                                         " [visitor].[email], " & _
                                         " [visitor].[phone], " & _
                                         " [visitor].[department], " & _
                                         " [visitor].[location], " & _
                                         " [visitor].[cellphone], " & _
                                         " [visitor].[description], " & _
                                         " [visitor].[userstate], " & _
                                         " [visitor].[visitoridnumber], " & _
                                         " [visitor].[citizenship], " & _
                                         "[visitor].[carregistrationno], " & _
                                         "'' AS [hostname], " & _
                                         " 0 As [visitoccasionId], " & _
                                         "0 As [IsPrebooked], " & _
                                         "null as [preebookvisitdate], " & _
                                         "null as [vaildtotime] " & _
                                         ",null [accessgroupvisitorid]" & _
                                         ",null [accessgroupvisitorname]" & _
                                         ",null as [locationid]" & _
                                         ",0 pincode" & _
                                         " FROM [visitor]  WHERE [visitor].[fullname]<>'xxxxxxx' AND " & _
                                         "       [visitor].[isrowdeleted] = 0 " & _
                                         "       {3} " & _
                                         " )X" & _
                                         " Group By [id], " & _
                                         "[visitorid], " & _
                                         "[hostid], " & _
                                         "[visitorname], " & _
                                         "[company], " & _
                                         " [email], " & _
                                         " [phone], " & _
                                         " [department], " & _
                                         " [location], " & _
                                         " [cellphone], " & _
                                         "CAST([description] AS varchar(max)), " & _
                                         " [userstate], " & _
                                         " [visitoridnumber], " & _
                                         " [citizenship], " & _
                                         "[carregistrationno], " & _
                                         "[hostname], " & _
                                         " [IsPrebooked], " & _
                                         "[preebookvisitdate], " & _
                                         "[vaildtotime], " & _
                                         "[accessgroupvisitorid], " & _
                                         "[accessgroupvisitorname]," & _
                                         "[locationid]," & _
                                         "[pincode] " & _
                                         "    ORDER BY [id], [visitoccasionId] Desc, [visitorname] ASC"
        ' These four filters fill the format slots: {0} holds location and dontshowatweb, {1}
        ' holds prebookfilter, {2} holds user state inside branches 0 and 1, and {3} holds user
        ' state in branch 2. Branch 2 reads only the visitor table, so the occasion conditions in
        ' {0} cannot go there. That is why user state has its own copy for that branch.
        Dim locationfilter As String = String.Empty
        Dim prebookfilter As String = String.Empty
        Dim userstatevisitoccasionfilter As String = String.Empty
        Dim userstatevisitorfilter As String = String.Empty

        ' Only a positive LocationID adds a location condition; 0 or less lists every location.
        ' The id is appended as a number, so it carries no quotes.
        If Options.LocationID > 0 Then
            locationfilter = " AND [visitoccasion].[locationid]=" & Options.LocationID
        End If

        ' The dontshowatweb test is appended to the same string, so both conditions land in slot
        ' {0}. Example: LocationID 5 with DontShowVisitor set gives " AND
        ' [visitoccasion].[locationid]=5 AND [visitoccasion].[dontshowatweb]=0" in branches 0 and
        ' 1. Neither condition affects branch 2.
        If Options.DontShowVisitor Then
            locationfilter &= " AND [visitoccasion].[dontshowatweb]=0"
        End If

        ' Both user-state strings get identical text: 0 selects visitors and 1 selects employees.
        ' Any other option leaves both empty, so no user-state filter applies in any branch.
        If Options.UserState = BusinessServices.IVisitorHostServices.UserStateOption.Visitor Then 'visitor
            userstatevisitoccasionfilter = " AND [visitor].[userstate]=0"
            userstatevisitorfilter = " AND [visitor].[userstate]=0"
        ElseIf Options.UserState = BusinessServices.IVisitorHostServices.UserStateOption.Employee Then   'employee
            userstatevisitoccasionfilter = " AND [visitor].[userstate]=1"
            userstatevisitorfilter = " AND [visitor].[userstate]=1"
        End If

        ' {0} to {2} each appear twice in the text, and both copies receive the same value. Any
        ' literal brace later added to this SQL must be doubled, because String.Format reads
        ' braces as slots.
        str = String.Format(str, locationfilter, prebookfilter, userstatevisitoccasionfilter, userstatevisitorfilter)
        Return str
    End Function

    ''' <summary>
    ''' Today's validated prebooked occasions with their hosts, one row per distinct combination,
    ''' ordered by visitor name. The date test compares CONVERT(VARCHAR(11), date, 106) on both
    ''' sides. Style 106 renders day, abbreviated month and year without the time, so a prebook at
    ''' 09:30 and GETDATE() at 16:00 on the same day give equal strings and the row is kept.
    ''' Visitors, hosts and occasions marked deleted are excluded.
    ''' </summary>
    Private Function GetPrebookedVisitorQuery(ByVal Options As BusinessServices.IVisitorHostServices.GetListOptions) As String
        Dim str As String = " SELECT DISTINCT 0 As [id], " & _
                                            " [visitorid], " & _
                                            "[hostid], " & _
                                            "[visitor].[fullname] As [visitorname], " & _
                                            "[visitor].[company], " & _
                                            " [visitor].[email], " & _
                                            " [visitor].[phone], " & _
                                            " [visitor].[department], " & _
                                            " [visitor].[location], " & _
                                            " [visitor].[cellphone], " & _
                                            "CAST([visitor].[description] AS varchar(max)) As [description], " & _
                                            " [visitor].[userstate], " & _
                                            " [visitor].[visitoridnumber], " & _
                                            " [visitor].[citizenship], " & _
                                            "[visitor].[carregistrationno], " & _
                                            "[host].[fullname] AS [hostname], " & _
                                            " [visitoccasion].[id] As [visitoccasionId], " & _
                                            "1 As [IsPrebooked], " & _
                                            "[preebookvisitdate], " & _
                                            "[vaildtotime], " & _
                                            "[accessgroupvisitorid], " & _
                                            "[accessgroupvisitorname],[locationid],isnull(pincode,0) pincode" & _
                                            " FROM [visitoccasion] " & _
                                            "      INNER JOIN [visitor] ON  [visitor].[id]  = [visitoccasion].[visitorid] " & _
                                            "      INNER JOIN [host] ON  [host].[id] = [visitoccasion].[hostid] " & _
                                            " WHERE Not [preebookvisitdate] Is Null And " & _
                                            "           [isvalidated] = 1 And " & _
                                            "           CONVERT(VARCHAR(11),[preebookvisitdate],106)= CONVERT(VARCHAR(11),GETDATE(),106) And " & _
                                            "           [visitor].[fullname]<>'xxxxxxx' AND " & _
                                            "           [visitor].[isrowdeleted] = 0 AND " & _
                                            "           [host].[isrowdeleted] = 0 AND " & _
                                            "           [visitoccasion].[isrowdeleted] = 0 " & _
                                            "           {0} " & _
                                            "           {1} " & _
                                            "           {2}  " & _
                                            " ORDER BY [visitor].[fullname] ASC"


        ' The slots match branch 0 of GetVisitorWithHostQuery: {0} location and dontshowatweb, {1}
        ' prebookfilter, {2} user state. There is no visitor-only branch, so one user-state string
        ' is enough.
        Dim locationfilter As String = String.Empty
        Dim prebookfilter As String = String.Empty
        Dim userstate As String = String.Empty

        ' As in the host query, only a positive LocationID restricts the location, and
        ' DontShowVisitor appends its test to the same slot.
        If Options.LocationID > 0 Then
            locationfilter = " AND [visitoccasion].[locationid]=" & Options.LocationID
        End If

        If Options.DontShowVisitor Then
            locationfilter &= " AND [visitoccasion].[dontshowatweb]=0"
        End If

        ' 0 selects visitors and 1 selects employees; any other option leaves the slot empty.
        If Options.UserState = BusinessServices.IVisitorHostServices.UserStateOption.Visitor Then 'visitor
            userstate = " AND [visitor].[userstate]=0"
        ElseIf Options.UserState = BusinessServices.IVisitorHostServices.UserStateOption.Employee Then   'employee
            userstate = " AND [visitor].[userstate]=1"
        End If

        ' Empty filters leave only spaces between the last WHERE condition and ORDER BY, so the
        ' statement stays complete.
        str = String.Format(str, locationfilter, prebookfilter, userstate)
        Return str
    End Function

    ''' <summary>
    ''' Lists visitors not marked deleted that have an open walk-in occasion: one not deleted, with
    ''' starttime2 set, no endtime and no prebook date. The IN subquery yields one row per visitor
    ''' however many open occasions it has, and DISTINCT removes any remaining duplicates. The text
    ''' has no format slots, so it is the same for every options value.
    ''' </summary>
    Private Function GetLoggedInVisitorQuery(ByVal Options As BusinessServices.IVisitorHostServices.GetListOptions) As String

        Dim str As String = " SELECT DISTINCT 0 As [id], " & _
                                            "[id] As [visitorid], " & _
                                            "0 As [hostid], " & _
                                            "[visitor].[fullname] As [visitorname], " & _
                                            "[visitor].[company], " & _
                                            " [visitor].[email], " & _
                                            " [visitor].[phone], " & _
                                            " [visitor].[department], " & _
                                            " [visitor].[location], " & _
                                            " [visitor].[cellphone], " & _
                                            " CAST([visitor].[description] AS varchar(max)) As [description], " & _
                                            " [visitor].[userstate], " & _
                                            " [visitor].[visitoridnumber], " & _
                                            " [visitor].[citizenship], " & _
                                            "[visitor].[carregistrationno], " & _
                                            "'' AS [hostname], " & _
                                            " 0 As [visitoccasionId], " & _
                                            "0 As [IsPrebooked], " & _
                                            "null as preebookvisitdate, " & _
                                            "null as vaildtotime " & _
                                            ",null as [accessgroupvisitorid]" & _
                                            ",null as  [accessgroupvisitorname]" & _
                                            ",null as [locationid]" & _
                                            ",0 [pincode]" & _
                                            " FROM [visitor]" & _
                                            " WHERE [visitor].[isrowdeleted] = 0 AND" & _
                                            " [visitor].[id] IN(SELECT [visitorid] FROM [visitoccasion] " & _
                                            "WHERE [visitoccasion].[isrowdeleted] = 0 AND [endtime] Is Null AND " & _
                                            "[preebookvisitdate] Is Null AND " & _
                                            "Not [starttime2] Is Null)"

        Return str
    End Function

End Class
