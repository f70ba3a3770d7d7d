' Lists surveys and questions on two tabs and lets the user search, reset, create, edit, duplicate
' and delete them, and set the locations a survey is allowed at. Each list is rebuilt in the same
' way: the current row is read first, the list is cleared and refilled from a business service
' sorted by name, the same ID is reselected, and otherwise the first row is selected. Deletes,
' duplication and location changes run business services and then reload the list, so the grid
' always shows stored data after a change. Selection handlers copy the current row into the shared
' fields, and the edit and new handlers set SelectedMode before they open an editor page through
' its Provider.
Imports Alnovik.ApplicationFramework
Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices
Imports SolveZo.Common

Public Class SurveyListUI
    Inherits PageBase
    Implements PageManager.ISettingPage


    ''' <summary>
    ''' Shared, so one value exists for every instance and can be read from outside the class.
    ''' lvwSurveys_SelectedIndexChanged keeps it in step with the grid, setting it to Nothing when
    ''' no row is selected. Until that first happens, it holds an empty new Survey rather than
    ''' Nothing.
    ''' </summary>
    Public Shared selectedSurvey As New Survey()
    ''' <summary>
    ''' Set in the same way from lvwQuestions_SelectedIndexChanged. lvwQuestions_DoubleClick reads
    ''' this field, not the grid, to choose which editor page to open.
    ''' </summary>
    Public Shared selectedQuestion As New Question()
    ''' <summary>
    ''' Set to "Create" before the question type dialog opens and to "Edit" before an existing
    ''' question's editor opens. It stays empty until either path runs.
    ''' </summary>
    Public Shared SelectedMode As String = String.Empty

    ''' <summary>
    ''' Shared provider for this page, the same kind of object this class passes to
    ''' Pages.TryShowPage for the edit and question pages.
    ''' </summary>
    Public Shared Provider As GenericSingletonPageProvider(Of SurveyListUI) = _
            New GenericSingletonPageProvider(Of SurveyListUI)

    ''' <summary>
    ''' Runs in this order: row sizing first, then criteria cleared so that both reloads show
    ''' unfiltered data, then both grids refilled.
    ''' </summary>
    Public Overrides Sub Activated()
        InitDialog()
        ClearSearchCriteria()
        ShowSurveyList()
        ShowQuestionList()
    End Sub

    Private Sub InitDialog()
        ' ListView row height follows the height of the small images. A 1-pixel-wide,
        ' 20-pixel-tall list gives both grids 20-pixel rows without showing any visible icon.
        Dim imageList As ImageList = New ImageList()
        imageList.ImageSize = New Size(1, 20)

        lvwSurveys.SmallImageList = imageList
        lvwQuestions.SmallImageList = imageList
    End Sub

    Private Sub ClearSearchCriteria()
        txtSurveyName.Text = String.Empty
        txtQuestionName.Text = String.Empty
        ' Each picker is set to today and then unchecked. An unchecked picker means "no date
        ' limit", and SearchSurvey passes DateTime.MinValue for it.
        dtpCreatedFromDate.Value = DateTime.Now
        dtpCreatedToDate.Value = DateTime.Now
        dtpCreatedFromDate.Checked = False
        dtpCreatedToDate.Checked = False
        errorProvider.Clear()
    End Sub

    ''' <summary>
    ''' The language and location columns reuse the LocalSettingsUI strings, and the location
    ''' toolbar button shares its caption with the location column.
    ''' </summary>
    Protected Overrides Sub LocalizePage(ByVal strings As ManagerStringTable)
        With strings
            tpSurveys.Text = .SurveyListUI_tpSurveys
            tpQuestions.Text = .SurveyListUI_tpQuestions

            '--------- Surveys-------------'
            hdrTopSurveys.InfoHeaderText = .SurveyListUI_hdrTopSurveyHeaderText
            hdrTopSurveys.InfoText = .SurveyListUI_hdrTopSurveyInfoText
            lblSurveyName.Text = .SurveyListUI_lblSurveyName
            lblCreatedDate.Text = .SurveyListUI_lblSurveyCreatedDate
            lblFrom.Text = .SurveyListUI_lblFromDate
            lblTo.Text = .SurveyListUI_lblToDate
            btnSurveysSearch.Text = .SurveyListUI_btnSurveySearch
            btnSurveysReset.Text = .SurveyListUI_btnSurveyReset
            tsbSurveysNew.Text = .SurveyListUI_tsbSurveyNew
            tsbSurveysEdit.Text = .SurveyListUI_tsbSurveyEdit
            tsbSurveysDelete.Text = .SurveyListUI_tsbSurveyDelete
            colCreatedDate.Text = .SurveyListUI_colSurveyCreatedDate
            colSurveyName.Text = .SurveyListUI_colSurveyName
            colSurveyStatus.Text = .SurveyListUI_colSurveyStatus
            colSurveyLanguage.Text = .LocalSettingsUI_lblLanguage
            colSurveyLocation.Text = .LocalSettingsUI_lblLocation
            '--------- Questions------------'
            hdrTopQuestions.InfoHeaderText = .SurveyListUI_hdrTopQuestionHeaderText
            hdrTopQuestions.InfoText = .SurveyListUI_hdrTopQuestionInfoText
            lblQuestionName.Text = .SurveyListUI_lblQuestionName
            lblInfoText.Text = .SurveyListUI_lblQuestionInfo
            btnQuestionsSearch.Text = .SurveyListUI_btnQuestionNameSearch
            btnQuestionsReset.Text = .SurveyListUI_btnQuestionReset
            tsbQuestionNew.Text = .SurveyListUI_tsbQuestionNew
            tsbQuestionEdit.Text = .SurveyListUI_tsbQuestionEdit
            tsbQuestionDelete.Text = .SurveyListUI_tsbQuestionDelete
            colQuestionType.Text = .SurveyListUI_colQuestionType
            colQuestionName.Text = .SurveyListUI_colQuestionName
            colQuestionText.Text = .SurveyListUI_colQuestionText
            colAnswer.Text = .SurveyListUI_colQuestionAnswer
            lblInfoTextRight.Text = .SurveyListUI_lblInfoTextRight
            lblInfoTextRight1.Text = .SurveyListUI_lblInfoTextRight1
            lblInfoTextRight2.Text = .SurveyListUI_lblInfoTextRight2
            lblInfoTextLeft.Text = .SurveyListUI_lblInfoTextLeft
            tsbSurveysDuplicate.Text = .SurveyLisUI_tsbSurveysDuplicate
            tsbSurveysLocation.Text = .LocalSettingsUI_lblLocation
        End With
    End Sub

    ''' <summary>
    ''' Command wiring runs once when the form loads, not on every Activated call.
    ''' </summary>
    Private Sub SurveyListUI_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        InitCommands()
    End Sub

    Private Sub InitCommands()
        ' Hooks tsbSurveysNew to the ViewCreateSurvey command, so no Click handler for that button
        ' appears in this class.
        Dim commands As SolveZoCommandManager = ManagerApplication.Singleton.Commands
        commands.ViewCreateSurvey.AddControl(tsbSurveysNew)
    End Sub

    ''' <summary>
    ''' Maps the stored status text to a localized label. Only "Active" gives the active label; any
    ''' other value, including "Inactive" (written by CreateDuplicateSurvey), empty or Nothing,
    ''' gives the inactive label.
    ''' </summary>
    Private Function GetStatus(ByVal dbStatus As String) As String
        Dim status As String = ManagerApplication.Singleton.Resources.Strings.SurveyUI_cbInActive
        If dbStatus = "Active" Then
            status = ManagerApplication.Singleton.Resources.Strings.SurveyUI_cbActive
        End If

        Return status
    End Function

    ''' <summary>
    ''' Linear search of the visitor screen languages, returning the display name of the first ID
    ''' match. An ID with no match in the settings leaves the language column blank.
    ''' </summary>
    Private Function GetLanguageName(ByVal languageID As String) As String
        Dim languageList As List(Of VisitorLanguage) = _
            ManagerApplication.Singleton.GlobalSettings.VisitorScreenLanguage.LanguageList
        For Each visitorLanguage As VisitorLanguage In languageList
            If visitorLanguage.ID = languageID Then
                Return visitorLanguage.LanguageDisplayName
            End If
        Next
        Return String.Empty
    End Function

    ''' <summary>
    ''' Joins the names of the survey's allowed locations with ", ". The outer loop runs over all
    ''' known locations, so names follow GetLocations order, not allowed-list order: with locations
    ''' A(1), B(2), C(3) and an allowed list {3, 1}, the result is "A, C". Allowed entries with no
    ''' matching location are dropped, and a repeated allowed ID repeats its name. No match gives an
    ''' empty string.
    ''' </summary>
    Private Function GetLocationNames(ByVal allowedLocationList As AllowedLocationList) As String
        Dim locations As List(Of Location) = ManagerApplication.Singleton.GetLocations()
        Dim locationNames As String = String.Empty
        For Each l As Location In locations
            For Each a As Location In allowedLocationList
                If l.ID.Number = a.ID.Number Then
                    ' The first name is added without a separator, so the text never starts with
                    ' ", ".
                    If locationNames = String.Empty Then
                        locationNames = l.LocationName
                    Else
                        locationNames = locationNames + ", " + l.LocationName
                    End If
                End If
            Next
        Next
        Return locationNames
    End Function

    ''' <summary>
    ''' Refills the survey grid with every survey from the Lists service, keeping the current survey
    ''' selected when it is still present.
    ''' </summary>
    Private Sub ShowSurveyList()
        Try
            ManagerApplication.Singleton.BeginTimelyOperation(False)

            ' Read before Items.Clear removes the selection. This local hides the shared field of
            ' the same name, so the shared field is changed only by the selection events that
            ' clearing and reselecting raise.
            Dim selectedSurvey As Survey = GetSelectedSurvey()

            lvwSurveys.BeginUpdate()
            ' With a sorter set, ListView re-sorts on every Add. Clearing it leaves the order
            ' produced by SortByName.
            lvwSurveys.ListViewItemSorter = Nothing
            lvwSurveys.Items.Clear()

            Dim allSurvey As Survey.List = ManagerApplication.Singleton.Lists.GetSurveyList(True)
            ' A Nothing result leaves the grid empty, and the fallback below then has no row to
            ' select.
            If allSurvey IsNot Nothing Then
                allSurvey.SortByName()

                For Each survey As Survey In allSurvey
                    Dim item As SurveyListViewItem = _
                        New SurveyListViewItem(survey, _
                        GetStatus(survey.Status), _
                        GetLanguageName(survey.LanguageID), _
                        GetLocationNames(survey.SurveyAllowedLocationList))
                    lvwSurveys.Items.Add(item)

                    If selectedSurvey IsNot Nothing Then
                        ' Matched by ID, not by reference, so the selection carries over to the
                        ' freshly loaded survey objects.
                        If selectedSurvey.ID.Equals(survey.ID) Then
                            item.Selected = True
                            item.EnsureVisible()
                        End If
                    End If
                Next
            End If

            ' Runs when the earlier survey is gone (deleted, or never selected). The first row is
            ' selected, but focus moves only while the survey tab is showing, so a reload started
            ' from the question tab does not take focus.
            If lvwSurveys.SelectedItems.Count = 0 AndAlso lvwSurveys.Items.Count > 0 Then
                lvwSurveys.Items.Item(0).Selected = True
                lvwSurveys.Items.Item(0).EnsureVisible()

                If tcSurveyQuestion.SelectedTab Is tpSurveys Then
                    lvwSurveys.Select()
                End If
            End If

            ManagerApplication.Singleton.MainForm.UpdatePageInfo()
        Finally
            ' Runs even when a service throws, pairing BeginUpdate and BeginTimelyOperation so the
            ' grid redraws and the timely operation ends.
            lvwSurveys.EndUpdate()
            ManagerApplication.Singleton.EndTimelyOperation()
        End Try
    End Sub

    ''' <summary>
    ''' Same refill and reselection as ShowSurveyList, but the rows come from BsSurveyFind filtered
    ''' by the name text and the checked dates.
    ''' </summary>
    Private Sub SearchSurvey()
        Try
            ManagerApplication.Singleton.BeginTimelyOperation(False)

            Dim selectedSurvey As Survey = GetSelectedSurvey()
            Dim session As New Alnovik.BusinessServices.ServiceSession()

            lvwSurveys.BeginUpdate()
            lvwSurveys.ListViewItemSorter = Nothing
            lvwSurveys.Items.Clear()

            ' Each checked picker passes only its date part; for example, a picker at 14:30 passes
            ' midnight of that day. An unchecked picker passes DateTime.MinValue.
            Dim findSurveyBs As New BsSurveyFind(txtSurveyName.Text, _
            IIf(dtpCreatedFromDate.Checked = True, dtpCreatedFromDate.Value.Date, DateTime.MinValue), _
            IIf(dtpCreatedToDate.Checked = True, dtpCreatedToDate.Value.Date, DateTime.MinValue))

            session.ExecuteService(findSurveyBs)

            ' Result is read only after ExecuteService has run the find. Nothing leaves the grid
            ' empty.
            Dim allSurvey As Survey.List = findSurveyBs.Result

            If allSurvey IsNot Nothing Then
                allSurvey.SortByName()

                For Each survey As Survey In allSurvey
                    Dim item As SurveyListViewItem = _
                        New SurveyListViewItem(survey, _
                        GetStatus(survey.Status), _
                        GetLanguageName(survey.LanguageID), _
                        GetLocationNames(survey.SurveyAllowedLocationList))
                    lvwSurveys.Items.Add(item)

                    If selectedSurvey IsNot Nothing Then
                        If selectedSurvey.ID.Equals(survey.ID) Then
                            item.Selected = True
                            item.EnsureVisible()
                        End If
                    End If
                Next
            End If

            If lvwSurveys.SelectedItems.Count = 0 AndAlso lvwSurveys.Items.Count > 0 Then
                lvwSurveys.Items.Item(0).Selected = True
                lvwSurveys.Items.Item(0).EnsureVisible()

                If tcSurveyQuestion.SelectedTab Is tpSurveys Then
                    lvwSurveys.Select()
                End If
            End If

            ManagerApplication.Singleton.MainForm.UpdatePageInfo()
        Finally
            lvwSurveys.EndUpdate()
            ManagerApplication.Singleton.EndTimelyOperation()
        End Try
    End Sub

    ''' <summary>
    ''' Returns the survey of the first selected row only, even when several rows are selected, and
    ''' Nothing when none is selected. The cast holds because only SurveyListViewItem rows are added
    ''' to lvwSurveys.
    ''' </summary>
    Public Function GetSelectedSurvey() As Survey
        Dim items As ListView.SelectedListViewItemCollection = lvwSurveys.SelectedItems
        If items.Count > 0 Then
            Dim item As SurveyListViewItem = items.Item(0)
            Return item.Survey
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' When only one date is checked, its date part is copied into the other picker, so the range
    ''' check compares that one day with itself.
    ''' </summary>
    Private Sub btnSurveySearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSurveysSearch.Click
        If dtpCreatedFromDate.Checked = True And dtpCreatedToDate.Checked = False Then
            dtpCreatedToDate.Value = dtpCreatedFromDate.Value.Date
        End If

        If dtpCreatedToDate.Checked = True And dtpCreatedFromDate.Checked = False Then
            dtpCreatedFromDate.Value = dtpCreatedToDate.Value.Date
        End If

        ' With no name and no checked date, the click does nothing and the grid keeps its rows.
        ' The dates are validated only when at least one of them is checked.
        If String.IsNullOrEmpty(txtSurveyName.Text) = False Or dtpCreatedFromDate.Checked = True Or _
        dtpCreatedToDate.Checked = True Then
            If dtpCreatedFromDate.Checked = True Or dtpCreatedToDate.Checked = True Then
                If CheckSurveySearchValues() = False Then
                    Exit Sub
                End If
            End If

            SearchSurvey()
        End If

    End Sub

    ''' <summary>
    ''' Clears earlier errors and runs all three checks without stopping early, comparing date parts
    ''' only. For example, From = tomorrow and To = today fails the first two checks: To gets the
    ''' range error and From gets the future-date error. If To were also in the future, its second
    ''' SetError would replace the range message, because a control shows one error at a time.
    ''' </summary>
    Private Function CheckSurveySearchValues() As Boolean
        Dim strings As ManagerStringTable = ManagerApplication.Singleton.Resources.Strings
        errorProvider.Clear()
        Dim isValueAppropriate As Boolean = True

        If dtpCreatedFromDate.Value.Date > dtpCreatedToDate.Value.Date Then
            isValueAppropriate = False
            errorProvider.SetError(dtpCreatedToDate, strings.Error_ToGreaterFromDate)
        End If

        If dtpCreatedFromDate.Value.Date > DateTime.Now.Date Then
            isValueAppropriate = False
            errorProvider.SetError(dtpCreatedFromDate, strings.Error_CreatedNotLaterToday)
        End If

        If dtpCreatedToDate.Value.Date > DateTime.Now.Date Then
            isValueAppropriate = False
            errorProvider.SetError(dtpCreatedToDate, strings.Error_CreatedNotLaterToday)
        End If
        Return isValueAppropriate
    End Function

    ''' <summary>
    ''' Returns the survey tab to the state ClearSearchCriteria leaves, then reloads the full list.
    ''' The question criteria are left as they are.
    ''' </summary>
    Private Sub btnSurveysReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSurveysReset.Click
        errorProvider.Clear()
        txtSurveyName.Text = String.Empty
        dtpCreatedFromDate.Value = DateTime.Now
        dtpCreatedFromDate.Checked = False
        dtpCreatedToDate.Value = DateTime.Now
        dtpCreatedToDate.Checked = False
        ShowSurveyList()
    End Sub

    Private Sub tsbSurveysDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbSurveysDelete.Click
        DeleteSelectedSurveys()
    End Sub

    ''' <summary>
    ''' The confirmation names the survey when one row is selected and shows the count otherwise.
    ''' The caption reuses the HostListUI delete text.
    ''' </summary>
    Private Sub DeleteSelectedSurveys()
        Dim count As Integer = lvwSurveys.SelectedItems.Count
        If count <= 0 Then
            Return
        End If

        Dim message As String
        Dim caption As String

        With ManagerApplication.Singleton.Resources.Strings
            caption = .HostListUI_TextConfirmDelete

            If count = 1 Then
                message = .ApplyMacros(ManagerApplication.Singleton.Resources.Strings.SurveyListUI_TextDeleteSurvey, _
                GetSelectedSurvey.Name)
            Else
                message = .ApplyMacros(ManagerApplication.Singleton.Resources.Strings.SurveyListUI_TextDeleteSurveys, _
                    count.ToString())
            End If
        End With

        If ManagerApplication.Singleton.Resources.ShowQuestionYesNo(message, caption) Then

            Dim surveyToDelete As New Survey.List()
            ' For each selected row, deletes the survey, then its question links, then its
            ' location links, each keyed by the survey's ID.Number. Each service runs with its own
            ' Execute call, so an exception ends the loop with the earlier rows already processed.
            For Each i As SurveyListViewItem In lvwSurveys.SelectedItems
                Dim bs As New BsSurveyDelete(i.Survey)
                bs.Execute()

                ' Only SurveyId is set on this SurveyQuestion, so the delete service gets this
                ' survey's ID to identify its question links. DeleteSelectedQuestions sets only
                ' QuestionId instead.
                Dim surveyQuestion As New SurveyQuestion()
                surveyQuestion.SurveyId = i.Survey.ID.Number
                Dim deleteSurveyQuestion As New BsSurveyQuestionDelete(surveyQuestion)
                deleteSurveyQuestion.Execute()

                Dim surveyLocation As New SurveyLocation()
                surveyLocation.SurveyId = i.Survey.ID.Number
                Dim bsSurveyLocation As New BsSurveyLocationDelete(surveyLocation)
                bsSurveyLocation.Execute()
            Next
            ' The deleted surveys are no longer found, so the reload selects the first row.
            ShowSurveyList()
        End If
    End Sub

    Private Sub lvwSurveys_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwSurveys.SelectedIndexChanged
        ' Also fires while a reload clears and reselects rows, so the field passes through Nothing
        ' during a refill.
        selectedSurvey = GetSelectedSurvey()
    End Sub

    ''' <summary>
    ''' Opens the edit page only when a row is selected. No survey is passed; the page is shown
    ''' through its Provider inside a timely operation that always ends.
    ''' </summary>
    Private Sub lvwSurveys_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwSurveys.DoubleClick
        If lvwSurveys.SelectedItems.Count > 0 Then
            With ManagerApplication.Singleton
                Try
                    .BeginTimelyOperation(False)
                    .Pages.TryShowPage(EditSurveyUI.Provider)
                Finally
                    .EndTimelyOperation()
                End Try
            End With
        End If
    End Sub

    Private Sub tsbSurveysEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbSurveysEdit.Click
        ' The Edit button reuses the double-click path, including its selection check.
        lvwSurveys_DoubleClick(sender, e)
    End Sub

    Private Sub tsbSurveysDuplicate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbSurveysDuplicate.Click
        CreateDuplicateSurvey(GetSelectedSurvey())
    End Sub

    ''' <summary>
    ''' Saves a copy of the given survey object and links it to the same questions. The original ID
    ''' is kept first because ClearIdentity makes the later save create a new record, whose ID is
    ''' used after the save. For example, survey 12 "Visitor Feedback" becomes "Visitor Feedback -
    ''' Duplicate" with status Inactive and a new ID such as 40, and each link (12, q) is saved as
    ''' (40, q). Location links are not copied.
    ''' </summary>
    Private Sub CreateDuplicateSurvey(ByVal survey As Survey)
        If Not (survey Is Nothing) Then
            Dim surveyID As Long = survey.ID.Number
            Try
                ' The wait cursor and the timely operation are both undone in Finally, on success
                ' and on failure.
                Cursor = Cursors.WaitCursor
                ManagerApplication.Singleton.BeginTimelyOperation(True)
                survey.ClearIdentity()
                survey.Name = survey.Name & " - Duplicate"
                survey.Status = "Inactive"

                Dim session As New Alnovik.BusinessServices.ServiceSession()
                Dim bs As New BsSurveySave(survey)
                session.ExecuteService(bs)

                ' Called with the survey ID and 0 here, and with 0 and a question ID in
                ' DeleteSelectedQuestions.
                Dim bsSurveyQuestionFind As New BsSurveyQuestionFind(surveyID, 0)
                session.ExecuteService(bsSurveyQuestionFind)
                Dim surveyQuestions As SurveyQuestion.List = bsSurveyQuestionFind.Result

                ' A Nothing result saves the copy with no question links.
                If surveyQuestions IsNot Nothing Then
                    For Each surveyQuestion As SurveyQuestion In surveyQuestions
                        Dim newSurveyQuestion As New SurveyQuestion()

                        newSurveyQuestion.SurveyId = survey.ID.Number
                        newSurveyQuestion.QuestionId = surveyQuestion.QuestionId

                        Dim bsSurveyQuestion As New BsSurveyQuestionSave(newSurveyQuestion)
                        bsSurveyQuestion.Execute()
                    Next
                End If

                ' The reload picks up the new survey. Reselection is by ID, and the selected row's
                ' object has just been given the new identity.
                ShowSurveyList()

            Catch ex As Exception
                ManagerApplication.Singleton.Resources.ShowMessage(ex.Message, ManagerApplication.Singleton.Resources.Strings.CommonApplication_WarningText)
                ShowSurveyList()
            Finally
                ManagerApplication.Singleton.EndTimelyOperation()
                Cursor = Cursors.Default
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Same refill and reselection pattern as ShowSurveyList, using the Lists service's question
    ''' list and QuestionListViewItem rows.
    ''' </summary>
    Private Sub ShowQuestionList()
        Try
            ManagerApplication.Singleton.BeginTimelyOperation(False)

            Dim selectedQuestion As Question = GetSelectedQuestion()

            lvwQuestions.BeginUpdate()
            lvwQuestions.ListViewItemSorter = Nothing
            lvwQuestions.Items.Clear()

            Dim allQuestion As Question.List = ManagerApplication.Singleton.Lists.GetQuestionList(True)
            If allQuestion IsNot Nothing Then
                allQuestion.SortByName()

                For Each question As Question In allQuestion
                    Dim item As QuestionListViewItem = _
                        New QuestionListViewItem(question)
                    lvwQuestions.Items.Add(item)

                    If selectedQuestion IsNot Nothing Then
                        If selectedQuestion.ID.Equals(question.ID) Then
                            item.Selected = True
                            item.EnsureVisible()
                        End If
                    End If
                Next
            End If

            If lvwQuestions.SelectedItems.Count = 0 AndAlso lvwQuestions.Items.Count > 0 Then
                lvwQuestions.Items.Item(0).Selected = True
                lvwQuestions.Items.Item(0).EnsureVisible()

                If tcSurveyQuestion.SelectedTab Is tpQuestions Then
                    lvwQuestions.Select()
                End If
            End If

            ManagerApplication.Singleton.MainForm.UpdatePageInfo()
        Finally
            lvwQuestions.EndUpdate()
            ManagerApplication.Singleton.EndTimelyOperation()
        End Try
    End Sub

    ''' <summary>
    ''' Like ShowQuestionList, but the rows come from BsQuestionFind filtered by the question name
    ''' text.
    ''' </summary>
    Private Sub SearchQuestion()
        Try
            ManagerApplication.Singleton.BeginTimelyOperation(False)
            Dim selectedQuestion As Question = GetSelectedQuestion()
            Dim session As New Alnovik.BusinessServices.ServiceSession()
            lvwQuestions.BeginUpdate()
            lvwQuestions.ListViewItemSorter = Nothing
            lvwQuestions.Items.Clear()
            Dim findQuestionBs As New BsQuestionFind(txtQuestionName.Text)
            session.ExecuteService(findQuestionBs)
            Dim allQuestion As Question.List = findQuestionBs.Result
            If allQuestion IsNot Nothing Then
                allQuestion.SortByName()
                For Each question As Question In allQuestion
                    Dim item As QuestionListViewItem = _
                        New QuestionListViewItem(question)
                    lvwQuestions.Items.Add(item)

                    If selectedQuestion IsNot Nothing Then
                        If selectedQuestion.ID.Equals(question.ID) Then
                            item.Selected = True
                            item.EnsureVisible()
                        End If
                    End If
                Next
            End If

            If lvwQuestions.SelectedItems.Count = 0 AndAlso lvwQuestions.Items.Count > 0 Then
                lvwQuestions.Items.Item(0).Selected = True
                lvwQuestions.Items.Item(0).EnsureVisible()

                If tcSurveyQuestion.SelectedTab Is tpQuestions Then
                    lvwQuestions.Select()
                End If
            End If

            ManagerApplication.Singleton.MainForm.UpdatePageInfo()
        Finally
            lvwQuestions.EndUpdate()
            ManagerApplication.Singleton.EndTimelyOperation()
        End Try
    End Sub

    ''' <summary>
    ''' First selected row only, or Nothing. Every row in lvwQuestions is a QuestionListViewItem.
    ''' </summary>
    Private Function GetSelectedQuestion() As Question
        Dim items As ListView.SelectedListViewItemCollection = lvwQuestions.SelectedItems
        If items.Count > 0 Then
            Dim item As QuestionListViewItem = items.Item(0)
            Return item.Question
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Empty name text leaves the grid as it is; Reset is the way back to the full list.
    ''' </summary>
    Private Sub btnQuestionTypeSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQuestionsSearch.Click
        If String.IsNullOrEmpty(txtQuestionName.Text) = False Then
            SearchQuestion()
        End If
    End Sub

    Private Sub btnQuestionsReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQuestionsReset.Click
        txtQuestionName.Text = String.Empty
        ' Clears only the name filter and reloads every question.
        ShowQuestionList()
    End Sub

    ''' <summary>
    ''' The mode is set before the dialog opens. The chosen type is read from the shared
    ''' QuestionTypeUI.QuestionIndex after the dialog closes.
    ''' </summary>
    Private Sub tsbAttendanceNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbQuestionNew.Click
        SelectedMode = "Create"
        Using dlg As New QuestionTypeUI()
        If dlg.ShowDialog(ManagerApplication.Singleton.MainForm) Then
            ShowQuestionUI(QuestionTypeUI.QuestionIndex)
        End If
        End Using
    End Sub

    ''' <summary>
    ''' Index 0 to 3 selects the single-select, multi-select, comment or multi-scales editor page,
    ''' and any other value shows no page. Both the new path (dialog index) and the edit path
    ''' (Question.Index) use this mapping.
    ''' </summary>
    Public Sub ShowQuestionUI(ByVal questionIndex As Integer)
        With ManagerApplication.Singleton
            Try
                .BeginTimelyOperation(False)

                Select Case questionIndex
                    Case 0
                        .Pages.TryShowPage(SingleSelectQuestionTypeUI.Provider)
                    Case 1
                        .Pages.TryShowPage(MultiSelectQuestionTypeUI.Provider)
                    Case 2
                        .Pages.TryShowPage(CommentQuestionTypeUI.Provider)
                    Case 3
                        .Pages.TryShowPage(MultiScalesQuestionTypeUI.Provider)
                End Select
            Finally
                .EndTimelyOperation()
            End Try
        End With
    End Sub

    Private Sub lvwQuestions_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwQuestions.SelectedIndexChanged
        ' Keeps the shared field current so the edit path can use it without reading the grid.
        selectedQuestion = GetSelectedQuestion()
    End Sub

    Private Sub lvwQuestions_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwQuestions.DoubleClick
        ' The mode becomes "Edit" before the check, so it is set even when no editor opens.
        SelectedMode = "Edit"
        If selectedQuestion IsNot Nothing Then
            ShowQuestionUI(selectedQuestion.Index)
        End If
    End Sub

    Private Sub tsbAttendanceEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbQuestionEdit.Click
        lvwQuestions_DoubleClick(sender, e)
    End Sub

    Private Sub tsbAttendanceDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbQuestionDelete.Click
        DeleteSelectedQuestions()
    End Sub

    ''' <summary>
    ''' One confirmation covers the whole selection. For each question, links to surveys are then
    ''' looked up, and a question with links gets a second, named confirmation. Each question is
    ''' deleted, then its survey links by QuestionId, and the grid is reloaded at the end.
    ''' </summary>
    Private Sub DeleteSelectedQuestions()
        Dim count As Integer = lvwQuestions.SelectedItems.Count
        If count <= 0 Then
            Return
        End If

        Dim message As String
        Dim caption As String

        With ManagerApplication.Singleton.Resources.Strings
            caption = .HostListUI_TextConfirmDelete

            ' One row uses the question's name in the message; several rows use their count.
            If count = 1 Then
                message = .ApplyMacros(ManagerApplication.Singleton.Resources.Strings.SurveyListUI_TextDeleteQuestion, _
                GetSelectedQuestion.Name)
            Else
                message = .ApplyMacros(ManagerApplication.Singleton.Resources.Strings.SurveyListUI_TextDeleteQuestions, _
                    count.ToString())
            End If
        End With

        If ManagerApplication.Singleton.Resources.ShowQuestionYesNo(message, caption) Then
            For Each i As QuestionListViewItem In lvwQuestions.SelectedItems
                Dim surveyQuestion As SurveyQuestion = Nothing
                Dim bsSurveyQuestion As BsSurveyQuestionFind = New BsSurveyQuestionFind(0, i.Question.ID.Number)

                Dim session As New Alnovik.BusinessServices.ServiceSession()
                ' Runs through ExecuteDataContextService, while the other lookups in this class
                ' use ExecuteService.
                session.ExecuteDataContextService(bsSurveyQuestion)
                ' No result means no second prompt, and the question goes straight to deletion.
                If bsSurveyQuestion.Result Is Nothing Then

                Else
                    With ManagerApplication.Singleton.Resources.Strings
                        caption = .HostListUI_TextConfirmDelete
                        message = .ApplyMacros(ManagerApplication.Singleton.Resources.Strings.SurveyListUI_TextDeleteAssociatedQuestion, _
                            i.Question.Name)
                    End With

                    ' Answering No stops the loop. Questions earlier in the selection were
                    ' already deleted by then, and the list is reloaded to show that.
                    If ManagerApplication.Singleton.Resources.ShowQuestionYesNo(message, caption) Then

                    Else
                        Exit For
                    End If
                End If

                ' Reached for questions without links, or after a Yes to the linked-question
                ' prompt.
                Dim bs As New BsQuestionDelete(i.Question)
                bs.Execute()

                ' Only QuestionId is set, so the service gets this question's ID to identify its
                ' links in every survey.
                surveyQuestion = New SurveyQuestion()
                surveyQuestion.QuestionId = i.Question.ID.Number
                Dim bsSurvey As New BsSurveyQuestionDelete(surveyQuestion)
                bsSurvey.Execute()

            Next
            ' The list is reloaded after the loop, whether it finished or was stopped by a No.
            ShowQuestionList()
        End If
    End Sub

    Public Property IsAuthorized() As Boolean Implements PageManager.ISettingPage.IsAuthorized
        Get

        End Get
        Set(ByVal value As Boolean)

        End Set
    End Property

    Public Function IsSecurityPage() As Boolean Implements PageManager.ISettingPage.IsSecurityPage

    End Function

    ''' <summary>
    ''' A grid row that holds its Survey so the selection can be mapped back to the object. Subitems
    ''' must stay in column order: created date, name, status, language, locations.
    ''' </summary>
    Private Class SurveyListViewItem
        Inherits ListViewItem

        Public Survey As Survey

        Public Sub New(ByVal item As Survey, ByVal status As String, ByVal languageName As String, ByVal locationNames As String)
            ' The custom format fixes month-day-year order; the "/" is replaced by the current
            ' culture's date separator.
            MyBase.New(New String() {item.CreatedDate.Value.ToString("MM/dd/yyyy"), item.Name, status, languageName, locationNames})
            Survey = item
        End Sub

    End Class

    ''' <summary>
    ''' A grid row that holds its Question. Columns are type, name, text passed through
    ''' RichTextBoxEx.RichTextConverter, and the raw AnswerXml.
    ''' </summary>
    Private Class QuestionListViewItem
        Inherits ListViewItem

        Public Question As Question

        Public Sub New(ByVal item As Question)
            MyBase.New(New String() {item.Type, item.Name, RichTextBoxEx.RichTextConverter(item.Text), item.AnswerXml})
            Question = item
        End Sub

    End Class

    ''' <summary>
    ''' Opens the location picker with every known location and the survey's current list, and
    ''' assigns the result to the survey object on OK. Storage changes only when at least one
    ''' location is chosen and BsSurveyAlreadyActivated returns False; otherwise the two-part
    ''' warning is shown or nothing is saved.
    ''' </summary>
    Private Sub tsbSurveysLocation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbSurveysLocation.Click
        Dim survey As Survey = GetSelectedSurvey()
        If Not (survey Is Nothing) Then
            Dim locations As New Location.List()
            locations = ManagerApplication.Singleton.GetLocations()


            Using Dlg As New SelectLocationUI(locations, survey.SurveyAllowedLocationList, "forSurvey")
            If Dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
                survey.SurveyAllowedLocationList = Dlg.AllowedLocation
                Dim isAlreadyActive As Boolean = False

                If survey.SurveyAllowedLocationList.Count > 0 Then
                    Dim bs As New BsSurveyAlreadyActivated(survey)
                    bs.Execute()
                    isAlreadyActive = bs.Result

                    If isAlreadyActive Then
                        ManagerApplication.Singleton.Resources.ShowMessage(ManagerApplication.Singleton.Resources.Strings.SurveyListUI_ValidateMsg1 + Environment.NewLine + _
                                                                           ManagerApplication.Singleton.Resources.Strings.SurveyListUI_ValidateMsg2, _
                                                                           ManagerApplication.Singleton.Resources.Strings.CommonApplication_WarningText)
                        survey = Nothing
                    Else

                        ' The save and the link replacement share one session. For example, survey
                        ' 40 with chosen locations 2 and 5 has all its links deleted, then (40, 2)
                        ' and (40, 5) saved.
                        Dim session As New Alnovik.BusinessServices.ServiceSession()
                        Dim bsSurveySave = New BsSurveySave(survey)
                        session.ExecuteService(bsSurveySave)

                        ' The survey's location links are replaced with the chosen locations.
                        Dim surveyLocation As New SurveyLocation()
                        surveyLocation.SurveyId = survey.ID.Number
                        session.ExecuteService(New BsSurveyLocationDelete(surveyLocation))
                        Dim surveyLocationList As New SurveyLocation.List()
                        For Each l As Location In survey.SurveyAllowedLocationList
                            surveyLocationList.Add(New SurveyLocation With {.SurveyId = survey.ID.Number, .LocationId = l.ID.Number})
                        Next
                        session.ExecuteService(New BsSurveyLocationSave(surveyLocationList))
                    End If
                End If
            End If
            End Using

            ' Runs whether the dialog was accepted or not, so the location column reflects what is
            ' stored.
            ShowSurveyList()

        End If

    End Sub
End Class
