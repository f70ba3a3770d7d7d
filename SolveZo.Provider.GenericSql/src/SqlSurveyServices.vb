' Reads, writes and soft-deletes surveys in the survey table, and checks whether a survey's
' locations clash with another active survey in the same language. Every select skips rows with
' isrowdeleted set, and the delete only flags the row and sets needtosync. Both Find overloads run
' their command as a scalar first and read rows through the private GetList only when that value
' is above zero; Get and the public GetList call the private one directly. The private GetList
' maps each row to a Survey and then fills its SurveyAllowedLocationList from the location and
' survey-location business services. AlreadyActiveted builds its query from that list.
Imports Alnovik
Imports Alnovik.BusinessServices
Imports Alnovik.Provider.GenericSql
Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices


Friend Class SqlSurveyServices
    Implements ISurveyServices

    Public Const TABLE_NAME As String = "survey"
    Public Const FIELD_SURVEYID As String = "id"
    Public Const FIELD_SURVEYNAME As String = "surveyname"
    Public Const FIELD_SURVEYSTATUS As String = "surveystatus"
    Public Const FIELD_SURVEYCREATEDDATE As String = "surveycreateddate"
    Public Const FIELD_CUSTOMERINTROTEXT As String = "customerintrotext"
    Public Const FIELD_CUSTOMERFEEDBACKTEXT As String = "customerfeedbacktext"
    Public Const FIELD_CUSTOMERFAILURETEXT As String = "customerfailuretext"
    Public Const FIELD_SURVEYFAILUREACTION As String = "surveyfailureaction"
    ''' <summary>
    ''' These two are parameter names for the BETWEEN bounds; no column of these names is read or
    ''' written here.
    ''' </summary>
    Public Const FIELD_SURVEYCREATEDFROMDATE As String = "surveycreatedfromdate"
    Public Const FIELD_SURVEYCREATEDTODATE As String = "surveycreatedtodate"
    Public Const FIELD_FONTSIZEATSCREEN As String = "fontsizeatscreen"
    Public Const FIELD_CUSTOMERFAILUREBADGETEXT As String = "customerfailurebadgetext"
    Public Const FIELD_CUSTOMERCORRECTBADGETEXT As String = "customercorrectbadgetext"
    Public Const FIELD_ISCLOSEBYBUTTON As String = "isclosebybutton"
    Public Const FIELD_ISCLOSEBYTIME As String = "isclosebytime"
    Public Const FIELD_CLOSETIME As String = "closetime"
    Public Const FIELD_BACKGROUNDCOLOR As String = "backgroundcolor"
    Public Const FIELD_BORDERCOLOR As String = "bordercolor"
    Public Const FIELD_ISBUTTONCOLORWHITE As String = "isbuttoncolorwhite"
    Public Const FIELD_ISBUTTONCOLORBLACK As String = "isbuttoncolorblack"
    Public Const FIELD_ISRUNPOWERPOINTBEFORESURVEYSTART As String = "isrunpowerpointbeforesurveystart"
    Public Const FIELD_POWERPOINTFILEPATH As String = "powerpointfilepath"
    Public Const FIELD_LANGUAGEID As String = "languageid"


    Private Const QUERY_SELECT_ALL As String = "SELECT * FROM survey where [isrowdeleted]=0"
    ''' <summary>
    ''' The name is wrapped in % on both sides, so a search for 'feed' matches any name containing
    ''' 'feed' anywhere.
    ''' </summary>
    Private Const QUERY_SELECT_FROM_NAME As String = "SELECT * FROM survey where [isrowdeleted]=0 AND [isrowdeleted]=0 AND surveyname LIKE '%'+ @surveyname + '%' "
    Private Const QUERY_SELECT_FROM_STATUS As String = "SELECT * FROM survey where [isrowdeleted]=0 AND [isrowdeleted]=0 And surveystatus=@surveystatus"
    Private Const QUERY_SELECT_FROM_STATUS_LANGUAGEID As String = "SELECT * FROM survey where [isrowdeleted]=0 AND [isrowdeleted]=0 and surveystatus=@surveystatus AND languageid=@languageid"
    Private Const QUERY_SELECT_FROM_CREATED_DATE As String = "SELECT * FROM survey where [isrowdeleted]=0 AND [isrowdeleted]=0 and surveycreateddate BETWEEN @surveycreatedfromdate AND @surveycreatedtodate"
    Private Const QUERY_SELECTED_FROM_BOTH_DATE_AND_NAME As String = "SELECT * FROM survey where [isrowdeleted]=0 AND [isrowdeleted]=0 and surveyname LIKE '%'+ @surveyname + '%' AND surveycreateddate BETWEEN @surveycreatedfromdate AND @surveycreatedtodate"
    Private Const QUERY_SELECT_FROM_ID As String = "SELECT * FROM survey where [isrowdeleted]=0 AND [isrowdeleted]=0 and id=@id"

    ''' <summary>
    ''' Flags only the survey row itself; rows in other tables that point at the survey are left as
    ''' they are.
    ''' </summary>
    Private Const QUERY_DELETE_FROM_SURVEY As String = "UPDATE survey SET [isrowdeleted]=1, [needtosync]=1   WHERE id=@id"
    Private _provider As IDBProvider

    Sub New(ByVal provider As IDBProvider)
        MyBase.New()
        Me._provider = provider
    End Sub
    'To find survey by name and date of createdform date to to date
    Public Function Find(ByVal tran As Alnovik.BusinessServices.IServiceTransaction, ByVal surveyName As String, ByVal createdFromDate As Date, ByVal createdToDate As Date) As BusinessObjects.Survey.List Implements SolveZo.BusinessServices.ISurveyServices.Find
        Dim cmd As New SqlTransactionCommand(tran, Me._provider, QUERY_SELECT_FROM_NAME)
        ' A Date compared with Nothing tests for Date's default value, so this branch means a name
        ' with neither date set. A name with dates, or a single date set, falls to the Else
        ' branch, where an empty name gives the pattern '%%'.
        If Not String.IsNullOrEmpty(surveyName) And createdFromDate = Nothing And createdToDate = Nothing Then
            cmd = New SqlTransactionCommand(tran, Me._provider, QUERY_SELECT_FROM_NAME)
            cmd.AddNamedParameter(FIELD_SURVEYNAME, surveyName)
        ElseIf String.IsNullOrEmpty(surveyName) And createdFromDate <> Nothing And createdToDate <> Nothing Then
            cmd = New SqlTransactionCommand(tran, Me._provider, QUERY_SELECT_FROM_CREATED_DATE)
            ' Only the date part is kept. A to date of 5 March 14:30 becomes 5 March 00:00, so a
            ' row stamped 10:00 that day lies outside the range.
            cmd.AddNamedParameter(FIELD_SURVEYCREATEDFROMDATE, createdFromDate.Date)
            cmd.AddNamedParameter(FIELD_SURVEYCREATEDTODATE, createdToDate.Date)
        Else
            cmd = New SqlTransactionCommand(tran, Me._provider, QUERY_SELECTED_FROM_BOTH_DATE_AND_NAME)
            cmd.AddNamedParameter(FIELD_SURVEYNAME, surveyName)
            cmd.AddNamedParameter(FIELD_SURVEYCREATEDFROMDATE, createdFromDate.Date)
            cmd.AddNamedParameter(FIELD_SURVEYCREATEDTODATE, createdToDate.Date)
        End If
        ' As in the other Find, a scalar that is not above zero returns Nothing, never an empty
        ' list.
        Dim isExists As Long = cmd.ExecuteScalarInt64(0)
        If isExists > 0 Then
            Return Me.GetList(tran, cmd)
        Else
            Return Nothing
        End If

    End Function
    'to find surveylist by surveystatus and language ID
    Public Function Find(ByVal tran As Alnovik.BusinessServices.IServiceTransaction, ByVal surveyStatus As String, ByVal surveyLanguageID As String) As BusinessObjects.Survey.List Implements SolveZo.BusinessServices.ISurveyServices.Find
        Dim query As String = String.Empty
        ' In VB a Nothing string compares equal to String.Empty, so a missing language also takes
        ' the status-only query.
        If surveyLanguageID <> String.Empty Then
            query = QUERY_SELECT_FROM_STATUS_LANGUAGEID
        Else
            query = QUERY_SELECT_FROM_STATUS
        End If

        Dim cmd As New SqlTransactionCommand(tran, Me._provider, query)
        ' Status is matched exactly against the stored text, such as the 'Active' value that
        ' AlreadyActiveted counts.
        cmd.AddNamedParameter(FIELD_SURVEYSTATUS, surveyStatus)
        If surveyLanguageID <> String.Empty Then
            cmd.AddNamedParameter(FIELD_LANGUAGEID, surveyLanguageID)
        End If
        Dim isExists As Long = cmd.ExecuteScalarInt64(0)
        If isExists > 0 Then
            Return Me.GetList(tran, cmd)
        Else
            Return Nothing
        End If

    End Function
    'get survey based on ID
    Public Function [Get](ByVal tran As Alnovik.BusinessServices.IServiceTransaction, ByVal surveyID As Long) As BusinessObjects.Survey Implements SolveZo.BusinessServices.ISurveyServices.Get
        ' No scalar check here: rows are read at once. If several rows share the id, only the
        ' first is returned; if none match, the result is Nothing.
        Dim cmd As New SqlTransactionCommand(tran, Me._provider, QUERY_SELECT_FROM_ID)
        cmd.AddNamedParameter(FIELD_SURVEYID, surveyID)
        Dim results As BusinessObjects.Survey.List = Me.GetList(tran, cmd)
        If results.Count = 0 Then
            Return Nothing
        Else
            Return results(0)
        End If
    End Function
    'to get surveylist
    Public Function GetList(ByVal tran As Alnovik.BusinessServices.IServiceTransaction) As BusinessObjects.Survey.List Implements SolveZo.BusinessServices.ISurveyServices.GetList
        ' Returns all non-deleted surveys. With none, the result is an empty list rather than
        ' Nothing, unlike the Find overloads.
        Dim cmd As New SqlTransactionCommand(tran, Me._provider, QUERY_SELECT_ALL)
        Return Me.GetList(tran, cmd)
    End Function

    ''' <summary>
    ''' Builds one Survey per row in reader order. Flag columns are read through GetInt16Boolean,
    ''' and the created date may come back null. The reader is disposed before the location lookups
    ''' below start.
    ''' </summary>
    Private Function GetList(ByVal tran As Alnovik.BusinessServices.IServiceTransaction, ByVal cmd As SqlTransactionCommand) As BusinessObjects.Survey.List
        Dim results As New BusinessObjects.Survey.List
        Dim dr As GenericSqlDataReader = cmd.ExecuteReader
        Dim survey As BusinessObjects.Survey = Nothing
        Using dr
            Do While dr.Read()
                survey = New BusinessObjects.Survey()
                survey.ID.Number = dr.GetInt64(FIELD_SURVEYID)
                survey.Name = dr.GetString(FIELD_SURVEYNAME)
                survey.CreatedDate = dr.GetNullableDateTime(FIELD_SURVEYCREATEDDATE)
                survey.IntroductionText = dr.GetString(FIELD_CUSTOMERINTROTEXT)
                survey.FeedbackText = dr.GetString(FIELD_CUSTOMERFEEDBACKTEXT)
                survey.Status = dr.GetString(FIELD_SURVEYSTATUS)
                survey.FailureText = dr.GetString(FIELD_CUSTOMERFAILURETEXT)
                survey.FailureAction = dr.GetInt32(FIELD_SURVEYFAILUREACTION)
                survey.FailureTextBadge = dr.GetString(FIELD_CUSTOMERFAILUREBADGETEXT)
                survey.CorrectTextBadge = dr.GetString(FIELD_CUSTOMERCORRECTBADGETEXT)
                survey.IsCloseByButton = dr.GetInt16Boolean(FIELD_ISCLOSEBYBUTTON)
                survey.IsCloseByTime = dr.GetInt16Boolean(FIELD_ISCLOSEBYTIME)
                survey.CloseTime = dr.GetInt32(FIELD_CLOSETIME)
                survey.BackgroundColor = dr.GetInt32(FIELD_BACKGROUNDCOLOR)
                survey.BorderColor = dr.GetInt32(FIELD_BORDERCOLOR)
                survey.IsButtonColorWhite = dr.GetInt16Boolean(FIELD_ISBUTTONCOLORWHITE)
                survey.IsButtonColorBlack = dr.GetInt16Boolean(FIELD_ISBUTTONCOLORBLACK)
                survey.IsRunPowerpointBeforeSurveyStart = dr.GetInt16Boolean(FIELD_ISRUNPOWERPOINTBEFORESURVEYSTART)
                survey.PowerPointFilePath = dr.GetString(FIELD_POWERPOINTFILEPATH)
                survey.LanguageID = dr.GetString(FIELD_LANGUAGEID)
                results.Add(survey)
            Loop
        End Using
        ' Here get all the location list for each survey
        Dim bsLocationList As New BsLocationGetList()
        bsLocationList.Execute()
        Dim locationList As New BusinessObjects.Location.List
        locationList = bsLocationList.Result


        For Each surveyObj As BusinessObjects.Survey In results
            ' Runs one survey-location lookup per survey, keyed by its id; neither this service
            ' nor the location one is given tran.
            Dim bsSurveyLocationFind As New SolveZo.BusinessServices.BsSurveyLocationFind(surveyObj.ID.Number, 0)
            bsSurveyLocationFind.Execute()
            Dim surveyLocationList As New BusinessObjects.SurveyLocation.List
            surveyLocationList = bsSurveyLocationFind.Result
            ' A Nothing result is skipped. A link whose location id is not in the loaded list is
            ' dropped, so links to locations 3 and 8 with only 3 loaded give one allowed location.
            If Not surveyLocationList Is Nothing Then
                For Each surveyLocationListObj As BusinessObjects.SurveyLocation In surveyLocationList
                    Dim locationData As BusinessObjects.Location = locationList.Where(Function(l) l.ID.Number = surveyLocationListObj.LocationId).FirstOrDefault()
                    If Not locationData Is Nothing Then
                        surveyObj.SurveyAllowedLocationList.Add(locationData)
                    End If
                Next
            End If

        Next

        Return results
    End Function
    'to save the survey
    Public Sub Save(ByVal tran As Alnovik.BusinessServices.IServiceTransaction, ByVal survey As BusinessObjects.Survey) Implements SolveZo.BusinessServices.ISurveyServices.Save
        ' Passes every mapped field plus needtosync=1; the command takes the row to write from the
        ' business object and the table name.
        Dim cmd As New SqlSaveBOCommand(tran, Me._provider, survey, TABLE_NAME)
        cmd.AddNamedParameter(FIELD_SURVEYNAME, survey.Name)
        cmd.AddNamedParameter(FIELD_SURVEYCREATEDDATE, survey.CreatedDate)
        cmd.AddNamedParameter(FIELD_CUSTOMERINTROTEXT, survey.IntroductionText)
        cmd.AddNamedParameter(FIELD_CUSTOMERFEEDBACKTEXT, survey.FeedbackText)
        cmd.AddNamedParameter(FIELD_SURVEYSTATUS, survey.Status)
        cmd.AddNamedParameter(FIELD_CUSTOMERFAILURETEXT, survey.FailureText)
        cmd.AddNamedParameter(FIELD_SURVEYFAILUREACTION, survey.FailureAction)
        cmd.AddNamedParameter(FIELD_CUSTOMERFAILUREBADGETEXT, survey.FailureTextBadge)
        cmd.AddNamedParameter(FIELD_CUSTOMERCORRECTBADGETEXT, survey.CorrectTextBadge)
        cmd.AddNamedParameter(FIELD_ISCLOSEBYBUTTON, survey.IsCloseByButton)
        cmd.AddNamedParameter(FIELD_ISCLOSEBYTIME, survey.IsCloseByTime)
        cmd.AddNamedParameter(FIELD_CLOSETIME, survey.CloseTime)
        cmd.AddNamedParameter(FIELD_BACKGROUNDCOLOR, survey.BackgroundColor)
        cmd.AddNamedParameter(FIELD_BORDERCOLOR, survey.BorderColor)
        cmd.AddNamedParameter(FIELD_ISBUTTONCOLORWHITE, survey.IsButtonColorWhite)
        cmd.AddNamedParameter(FIELD_ISBUTTONCOLORBLACK, survey.IsButtonColorBlack)
        cmd.AddNamedParameter(FIELD_ISRUNPOWERPOINTBEFORESURVEYSTART, survey.IsRunPowerpointBeforeSurveyStart)
        cmd.AddNamedParameter(FIELD_POWERPOINTFILEPATH, survey.PowerPointFilePath)
        cmd.AddNamedParameter(FIELD_LANGUAGEID, survey.LanguageID)
        cmd.AddNamedParameter("needtosync", 1, DbType.Int16)
        cmd.Execute()
    End Sub
    'to delete the survey by ID
    Public Sub Delete(ByVal session As Alnovik.BusinessServices.ServiceSession, ByVal survey As BusinessObjects.Survey) Implements SolveZo.BusinessServices.ISurveyServices.Delete
        Dim cmd As New SqlTransactionCommand(session.Transaction, Me._provider, QUERY_DELETE_FROM_SURVEY)
        cmd.AddNamedParameter(FIELD_SURVEYID, survey.ID.Number)
        cmd.ExecuteNonQuery()
    End Sub
    'to check already same surveys is activated or not
    Public Function AlreadyActiveted(ByVal tran As Alnovik.BusinessServices.IServiceTransaction, ByVal survey As BusinessObjects.Survey) As Boolean Implements SolveZo.BusinessServices.ISurveyServices.AlreadyActiveted
        ' Location ids are joined with ", ", so locations 3 and 7 give "3, 7", which is placed
        ' inside IN (...) below. Only locations already in SurveyAllowedLocationList count, for
        ' example those that GetList filled.
        Dim locationListStr As String = String.Empty
        For Each locationObj As BusinessObjects.Location In survey.SurveyAllowedLocationList
            If locationListStr = String.Empty Then
                locationListStr = locationObj.ID.Number.ToString()
            Else
                locationListStr = locationListStr + ", " + locationObj.ID.Number.ToString()
            End If
        Next

        Dim query As String = String.Empty
        ' The ids are Long values formatted as digits, and the language goes in as a parameter.
        ' 'Active' is compared with the stored status text, and deleted surveys and links don't
        ' count. Example: survey 5 with locations 3 and 7, and an Active survey 9 in the same
        ' language linked to 7, gives a count of 1 and True.
        query = String.Format("SELECT COUNT(locationid) FROM survey S 
						  INNER JOIN surveylocation L ON S.id = L.surveyid 
						  WHERE S.surveystatus ='Active' AND 
								S.isrowdeleted = 0 AND L.isrowdeleted = 0 AND 
								NOT L.surveyid = {0} AND 
									  S.languageid = @languageid AND 
										L.locationid IN ({1})", survey.ID.Number, locationListStr)

        ' {0} is the survey's own id, so its own links are left out. The JOIN counts one per
        ' matching link row, so two other active surveys that both hold location 7 give 2.
        Dim sqlTran As New SqlTransactionCommand(tran, Me._provider, query)
        sqlTran.AddNamedParameter(FIELD_LANGUAGEID, survey.LanguageID)
        ' Any count above zero means at least one other active survey in the same language already
        ' holds one of these locations.
        Dim intPrevActive As Integer = sqlTran.ExecuteScalarInt32(0)
        Return intPrevActive > 0
    End Function

End Class
