' Runs a visitor survey as a modal form: an optional introduction, then one question at a time,
' then a feedback or failure text, after which it closes with DialogResult.OK. InitDialog must be
' called before the form loads, because Load and ShowGUI read the survey and language it stores.
' Navigation is driven by the tag on pbNext (START, NEXT, FINISH) and by _count, which indexes
' both _questionList and the parallel _userAnswerList. Every answer change rebuilds that
' question's answer XML. CheckAnswer grades the visitor by comparing that XML with each question's
' AnswerXml, and writes the outcome to VisitBadgePrintDoc.UserStatus and the BsApplicationCheckin
' texts.
Imports SolveZo.BusinessObjects
Imports SolveZo.Common
Imports SolveZo.BusinessServices
Imports Alnovik.BusinessServices

Public Class SurveyUI
#Region "Variable"
    ''' <summary>
    ''' Raised on key presses, navigation clicks, answer changes and in rb_IsChecked, so a listener
    ''' can tell that the visitor is still active.
    ''' </summary>
    Public Event IdleMode()
    ''' <summary>
    ''' Win32 menu calls used only by DisableCloseButton to strip entries from the window's system
    ''' menu.
    ''' </summary>
    Private Declare Function RemoveMenu Lib "user32" (ByVal hMenu As IntPtr, ByVal nPosition As Integer, ByVal wFlags As Integer) As IntPtr
    Private Declare Function GetSystemMenu Lib "user32" (ByVal hWnd As IntPtr, ByVal bRevert As Boolean) As IntPtr
    Private Declare Function GetMenuItemCount Lib "user32" (ByVal hMenu As IntPtr) As Integer
    Private Declare Function DrawMenuBar Lib "user32" (ByVal hwnd As IntPtr) As Boolean
    ''' <summary>
    ''' Win32 menu flags, combined with Or when passed to RemoveMenu. MF_BYPOSITION makes nPosition
    ''' a zero-based item index rather than a command ID.
    ''' </summary>
    Const MF_BYPOSITION As Integer = 1024
    Const MF_REMOVE As Integer = 4096
    Const MF_DISABLED As Integer = 2
    ''' <summary>
    ''' Zero-based index of the current question in both _questionList and _userAnswerList. It
    ''' reaches _questionList.Count only at the moment NEXT moves past the last question, and
    ''' ShowEndText is shown then.
    ''' </summary>
    Private _count As Int32 = 0
    ''' <summary>
    ''' True while the introduction should be shown. Start clears it, and Previous on the first
    ''' question sets it again so that ShowGUI returns to the introduction.
    ''' </summary>
    Private _isViewIntroText As Boolean = True
    Private _buttonStartLabel As String = String.Empty
    ''' <summary>
    ''' Filled by SetLanguage from the visitor language's "Question Number :" element.
    ''' </summary>
    Private _questionNumberText As String = String.Empty
    Private _lang As String = String.Empty
    Private _survey As Survey = Nothing
    Private _visitorLanguage As VisitorLanguage = Nothing
    ''' <summary>
    ''' Questions loaded by GetQuestion in service order. Each question's AnswerXml holds the
    ''' expected answer that CheckAnswer compares against.
    ''' </summary>
    Private _questionList As New Question.List()
    ''' <summary>
    ''' Question count supplied by the caller. It is consulted only on Start, to skip straight to
    ''' the end text; the loaded list's Count drives everything else.
    ''' </summary>
    Private _questionlistcount As Integer
    ''' <summary>
    ''' One SurveyAnswer per question, kept at the same index as _questionList. Handlers rebuild the
    ''' entry at _count whenever the visitor answers.
    ''' </summary>
    Public _userAnswerList As New SurveyAnswer.List()
    ''' <summary>
    ''' Set only when the signature dialog returns OK and at least one curve was drawn; otherwise it
    ''' keeps its previous value.
    ''' </summary>
    Public SignatureImage As Image = Nothing
    ''' <summary>
    ''' Passed to the signature dialog when it opens.
    ''' </summary>
    Public VisitorName As String = String.Empty

#End Region

#Region "Private method"
    ''' <summary>
    ''' Any key press on the form counts as activity. Failures while raising the event are logged
    ''' and not rethrown.
    ''' </summary>
    Private Sub SurveyUI_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            RaiseEvent IdleMode()
        Catch ex As Exception
            LogEvent.AddEventLog("SurveyUI_KeyDown", "SurveyUI_KeyDown: SurveyUI_Load  " & ex.Message, "SolveZo", EventLogEntryType.Error, 0)
        End Try
    End Sub
    ''' <summary>
    ''' Summary for DisableCloseButton function.
    ''' </summary>
    Public Sub DisableCloseButton(ByVal hwnd As IntPtr)
        ' The system menu is the Windows shell's (user32); other systems have none to change.
        If Environment.OSVersion.Platform <> PlatformID.Win32NT Then Return
        ' Takes the window's current system menu (bRevert False) and removes its last two items by
        ' position. On a standard system menu those are the separator and Close. Removing index n
        ' - 1 first keeps index n - 2 pointing at the same item. DrawMenuBar repaints so the
        ' change shows at once.
        Dim hMenu As IntPtr
        Dim n As Integer
        hMenu = GetSystemMenu(hwnd, False)
        n = GetMenuItemCount(hMenu)
        RemoveMenu(hMenu, n - 1, MF_BYPOSITION Or MF_DISABLED)
        RemoveMenu(hMenu, n - 2, MF_BYPOSITION Or MF_DISABLED)
        DrawMenuBar(hwnd)
    End Sub

    ''' <summary>
    ''' Must run before the form is shown. Load uses _survey for the PowerPoint check, and ShowGUI
    ''' uses the stored language and survey. Reading Me.Handle creates the window handle early, so
    ''' the system menu can be edited before Load.
    ''' </summary>
    Public Sub InitDialog(ByVal lang As VisitorLanguage, ByVal survey As Survey, ByVal questionlistcount As Integer)
        _survey = survey
        _questionlistcount = questionlistcount
        ' The form stays invisible while a slide show will play first. SurveyUI_Load tests the
        ' same condition and sets Opacity back to 1 in its Finally block.
        If _survey.IsRunPowerpointBeforeSurveyStart AndAlso IO.File.Exists(_survey.PowerPointFilePath) Then
            Me.Opacity = 0
        End If
        _visitorLanguage = lang
        SetLanguage()
        DisableCloseButton(Me.Handle)
    End Sub
    ''' <summary>
    ''' Publishes the survey through VisitBadgePrintDoc.Survey, which the rest of the form reads. It
    ''' reloads the questions from the service on every call, then shows either the introduction
    ''' with a Start button or the question at _count. Both pbPrevious_Click and pbNext_Click call
    ''' it again.
    ''' </summary>
    Private Sub ShowGUI()
        If _survey IsNot Nothing Then
            VisitBadgePrintDoc.Survey = _survey
            If VisitBadgePrintDoc.Survey.IsButtonColorWhite Then
                pbPrevious.Image = My.Resources.Resources.w8_back
                pbNext.Image = My.Resources.Resources.w8_next
            ElseIf VisitBadgePrintDoc.Survey.IsButtonColorBlack Then
                pbPrevious.Image = My.Resources.Resources.w8_back_black
                pbNext.Image = My.Resources.Resources.w8_next_black
            End If
            If Not String.IsNullOrEmpty(VisitBadgePrintDoc.Survey.IntroductionText) AndAlso _isViewIntroText Then
                ' Questions are loaded and question _count is rendered even on the introduction
                ' screen, so the answer list is ready. ShowText then rebuilds the layout in intro
                ' mode, which leaves tlpQuestionAnswers out of the grid.
                GetQuestion()
                ShowText(VisitBadgePrintDoc.Survey.IntroductionText)
                lblButtonTag.Text = "Start"
                pbNext.Tag = "START"
                pbNext.Visible = True
                pbPrevious.Visible = False
                tlpQuestionAnswers.Visible = False
            Else
                Try
                    GetQuestion()
                Catch ex As Exception
                    LogEvent.AddEventLog("ShowGUI", "ShowGUI:   " & ex.Message, "SolveZo", EventLogEntryType.Error, 0)
                    ' Loading errors are logged and rethrown here, unlike display errors inside
                    ' GetQuestion, which are only logged.
                    Throw
                End Try
                lblButtonTag.Text = "Next"
                pbNext.Tag = "NEXT"
                tlpQuestionAnswers.Visible = True
            End If
        End If
        ' Survey colours are stored as ARGB integers.
        Me.BackColor = Color.FromArgb(VisitBadgePrintDoc.Survey.BackgroundColor)
        pnlQuestionBackground.BackColor = Color.FromArgb(VisitBadgePrintDoc.Survey.BorderColor)
        lblQuestionText.BackColor = Me.BackColor
    End Sub
    ''' <summary>
    ''' Shows text in the intro layout when it is not blank. With IsFormClose, blank text closes the
    ''' form at once. Otherwise the form waits for a button press if IsCloseByButton is set, or
    ''' closes after CloseTime seconds. For example, a CloseTime of 5 blocks the UI thread for 5000
    ''' ms before the form closes.
    ''' </summary>
    Private Sub ShowText(ByVal text As String, Optional ByVal IsFormClose As Boolean = False)
        If Not String.IsNullOrEmpty(text.Trim) Then
            Me.Text = VisitBadgePrintDoc.Survey.Name
            SetText(lblQuestionText, text)
            ' The centre cell takes 83.33% of the percent width and 66.67% of the percent height,
            ' so AddTableControl gives each side column (100 - 83.33) / 2 = 8.335%.
            Call AddTableControl(True, 83.33, 66.67)
        End If
        If IsFormClose Then
            If String.IsNullOrEmpty(text.Trim) Then
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            Else
                If VisitBadgePrintDoc.Survey.IsCloseByButton Then
                    pbNext.Visible = True
                Else
                    ' Processes pending paint messages so the end text is visible before
                    ' Thread.Sleep blocks the UI thread.
                    Application.DoEvents()
                    If VisitBadgePrintDoc.Survey.CloseTime > 0 Then
                        System.Threading.Thread.Sleep(VisitBadgePrintDoc.Survey.CloseTime * 1000)
                    End If
                    Me.DialogResult = Windows.Forms.DialogResult.OK
                    Me.Close()
                End If
            End If
        End If
    End Sub
    Private Sub SetLanguage()
        _questionNumberText = _visitorLanguage.GetElementValue("Question Number :")
        _lang = _visitorLanguage.LanguageDisplayName
    End Sub
    ''' <summary>
    ''' Finds the survey's question links for the survey ID. It then fetches each question
    ''' separately through the same ServiceSession, keeping the order the find returned. The list is
    ''' cleared first so that repeated calls from ShowGUI do not duplicate questions.
    ''' </summary>
    Private Sub GetQuestion()

        Dim ss As New ServiceSession
        Dim bs As New BsSurveyQuestionFind(VisitBadgePrintDoc.Survey.ID.Number, 0)
        ss.ExecuteDataContextService(bs)
        Dim surveyQuestionList As SurveyQuestion.List = bs.Result
        Me._questionList.Clear()

        If surveyQuestionList IsNot Nothing Then

            For Each surveyQuestion As SurveyQuestion In surveyQuestionList
                Dim QuestionOne As New BsQuestionGet(surveyQuestion.QuestionId)
                ss.ExecuteDataContextService(QuestionOne)
                Me._questionList.Add(QuestionOne.Result)
            Next

        End If

        ' With no questions, neither the answer list nor the display is touched. Errors from
        ' rendering are logged and swallowed here.
        If Me._questionList.Count > 0 Then
            SetAnswerList()
            Try
                ShowQuestion()
            Catch ex As Exception

                LogEvent.AddEventLog("_questionList", "_questionList:   " & ex.Message, "SolveZo", EventLogEntryType.Error, 0)

            End Try
        End If
    End Sub
    Private Sub SetAnswerList()
        ' A reload of the same questions keeps the answers given so far.
        If _userAnswerList.Count = Me._questionList.Count Then Return
        ' Otherwise the answer list is rebuilt from scratch, dropping every earlier answer. Each
        ' answer copies its question's choices and column choices so it can later be parsed and
        ' graded on its own. Index carries the question type.
        _userAnswerList.Clear()
        For Each item As Question In Me._questionList
            Dim answer As New SurveyAnswer()
            answer.ID = item.ID
            answer.Name = item.Name
            answer.Text = item.Text
            answer.Type = item.Type
            answer.Choices = item.Choices
            answer.ChoiceXml = item.ChoiceXml
            answer.ColumnChoices = item.ColumnChoices
            answer.Index = item.Index
            _userAnswerList.Add(answer)
        Next
    End Sub
    ''' <summary>
    ''' Rebuilds tlpQuestionAnswers for the question at _count, so _count must lie within the list.
    ''' The Index field selects the control style. Earlier answers are put back into the new
    ''' controls with change handlers detached, so that restoring an answer does not rewrite it.
    ''' </summary>
    Private Sub ShowQuestion()
        tlpQuestionAnswers.Controls.Clear()
        Me.Text = VisitBadgePrintDoc.Survey.Name
        pbNext.Visible = False
        ' Stretch-text questions supply their own percent sizes for the centre cell; all others
        ' use the default 83.33 by 66.67.
        If _questionList(_count).IsStretchText Then
            Call AddTableControl(False, _questionList(_count).HorizontalSize, _questionList(_count).VerticalSize)
        Else
            Call AddTableControl(False, 83.33, 66.67)
        End If
        SetText(lblQuestionText, _questionList(_count).Text)
        If _userAnswerList(_count).Answers.Count <> 0 Then
            _userAnswerList(_count).ParseAnswerXml()
        End If
        Select Case _questionList(_count).Index
            Case 0 'SingleChoice Horizontal
                Dim pnlAnswer As New FlowLayoutPanel()
                pnlAnswer.AutoScroll = True
                pnlAnswer.BorderStyle = Windows.Forms.BorderStyle.None
                pnlAnswer.Dock = DockStyle.Fill
                pnlAnswer.FlowDirection = FlowDirection.LeftToRight
                pnlAnswer.WrapContents = True
                pnlAnswer.Margin = New Padding(0, 0, 0, 0)
                tlpQuestionAnswers.RowCount = 1
                tlpQuestionAnswers.ColumnCount = 1
                tlpQuestionAnswers.Controls.Add(pnlAnswer)
                _questionList(_count).ParseChoiceXml()
                ' Centres the row of buttons under the question text. Each button gets 50 px more
                ' than its auto size, and 3 px is counted per button with the trailing 3 px
                ' removed. For two 80 px buttons: 130 + 3 + 130 + 3 - 3 = 263. With a 663 px
                ' label, newX = (663 - 263) \ 2 = 200, and the left padding becomes 197.
                Dim ctlWidth As Integer = 0
                For Each choice As String In _questionList(_count).Choices
                    Dim btnOpt As New Button()
                    btnOpt.AutoSize = True
                    btnOpt.Text = choice
                    ' A button click records the answer and moves on by itself through
                    ' btnAnswer_Click.
                    AddHandler btnOpt.Click, AddressOf btnAnswer_Click
                    pnlAnswer.Controls.Add(btnOpt)
                    btnOpt.Width += 50
                    ctlWidth += btnOpt.Width + 3
                Next
                ctlWidth -= 3
                Dim newX As Integer = (Me.lblQuestionText.Width - ctlWidth) \ 2
                pnlAnswer.Padding = New Padding(newX - 3, 0, 0, 0)
            Case 1 'SingleChoice Vertical
                Dim pnlAnswer As New FlowLayoutPanel()
                pnlAnswer.AutoScroll = True
                pnlAnswer.BorderStyle = Windows.Forms.BorderStyle.None
                pnlAnswer.Dock = DockStyle.Fill
                pnlAnswer.FlowDirection = FlowDirection.TopDown
                pnlAnswer.WrapContents = True
                tlpQuestionAnswers.RowCount = 1
                tlpQuestionAnswers.ColumnCount = 1
                tlpQuestionAnswers.Controls.Add(pnlAnswer)
                _questionList(_count).ParseChoiceXml()
                For Each choice As String In _questionList(_count).Choices

                    Dim rbOpt As New CheckBox
                    rbOpt.AutoSize = True
                    rbOpt.Text = choice
                    ' Every check box change triggers rb_CheckedChanged, which re-reads all boxes
                    ' in the panel, so any number of them can be recorded.
                    AddHandler rbOpt.CheckedChanged, AddressOf rb_CheckedChanged
                    pnlAnswer.Controls.Add(rbOpt)
                    rbOpt.Focus()
                Next
                If _userAnswerList(_count).Answers.Count <> 0 Then
                    ' Matching is by choice text, so two choices with the same text are both
                    ' checked when either was saved.
                    For Each rb As CheckBox In pnlAnswer.Controls
                        If Me._userAnswerList(_count).Answers.Contains(rb.Text) Then
                            RemoveHandler rb.CheckedChanged, AddressOf rb_CheckedChanged
                            rb.Checked = True
                            AddHandler rb.CheckedChanged, AddressOf rb_CheckedChanged
                        End If
                    Next

                End If
            Case 2 'Comment
                Dim txtComment As New TextBox()
                txtComment.Focus()
                tlpQuestionAnswers.Controls.Add(txtComment)
                txtComment.Dock = DockStyle.Fill
                txtComment.Multiline = True
                txtComment.ScrollBars = ScrollBars.Both
                ' Every edit replaces the answer with the box's full text, and the saved text is
                ' restored from Answers(0).
                AddHandler txtComment.TextChanged, AddressOf rb_CheckedChanged
                If _userAnswerList(_count).Answers.Count <> 0 Then
                    RemoveHandler txtComment.TextChanged, AddressOf rb_CheckedChanged
                    txtComment.Text = _userAnswerList(_count).Answers(0).ToString()
                    AddHandler txtComment.TextChanged, AddressOf rb_CheckedChanged
                End If
            Case 3 'MultipleChoice
                _questionList(_count).ParseChoiceXml()
                ' The grid has a header row and a label column in addition to the choices. For
                ' example, 2 choices and 3 column choices give a 3 by 4 grid with six radio
                ' buttons, and the top-left cell stays empty.
                tlpQuestionAnswers.RowCount = _questionList(_count).Choices.Count + 1
                tlpQuestionAnswers.ColumnCount = _questionList(_count).ColumnChoices.Count + 1
                For i As Integer = 1 To tlpQuestionAnswers.RowCount
                    Dim RowStyle As New RowStyle
                    RowStyle.SizeType = SizeType.AutoSize
                    tlpQuestionAnswers.RowStyles.Insert(i, RowStyle)
                Next
                For i As Integer = 1 To tlpQuestionAnswers.ColumnCount
                    Dim ColStyle As New ColumnStyle
                    ColStyle.SizeType = SizeType.AutoSize
                    tlpQuestionAnswers.ColumnStyles.Insert(i, ColStyle)
                Next

                ' These two counters step through the row and column labels in the order the cells
                ' are visited, so each label is placed once.
                Dim countChoice As Integer = 0
                Dim countColChoice As Integer = 0
                For countRow As Integer = 0 To _questionList(_count).Choices.Count
                    For countCol As Integer = 0 To _questionList(_count).ColumnChoices.Count
                        If countCol = 0 And countRow <> 0 And _questionList(_count).Choices.Count >= countRow Then
                            Dim la As New Label
                            la.Text = _questionList(_count).Choices(countChoice).ToString
                            la.Anchor = AnchorStyles.None
                            tlpQuestionAnswers.Controls.Add(la, countCol, countRow)
                            countChoice += 1
                        ElseIf countCol <> 0 And countRow <> 0 And countRow > 0 Then
                            Dim rb As New RadioButton
                            rb.Anchor = AnchorStyles.None
                            ' AutoCheck is off, so rb_Click enforces one selection per row itself;
                            ' the layout panel does not group the buttons.
                            rb.AutoCheck = False
                            AddHandler rb.Click, AddressOf rb_Click
                            AddHandler rb.CheckedChanged, AddressOf rb_CheckedChanged
                            tlpQuestionAnswers.Controls.Add(rb, countCol, countRow)
                        ElseIf countCol <> 0 And countRow = 0 And _questionList(_count).ColumnChoices.Count >= countCol Then
                            Dim la As New Label
                            la.Text = _questionList(_count).ColumnChoices(countColChoice).ToString
                            la.Anchor = AnchorStyles.None
                            tlpQuestionAnswers.Controls.Add(la, countCol, countRow)
                            countColChoice += 1
                        End If
                    Next
                Next
                If _userAnswerList(_count).Answers.Count <> 0 Then
                    Dim RowPosition As ArrayList = New ArrayList
                    For Each answer In _userAnswerList(_count).Answers
                        Dim indexCol As Integer = _userAnswerList(_count).ColumnChoices.IndexOf(answer)
                        RowPosition.Add(indexCol + 1)
                    Next

                    For i As Integer = 0 To _userAnswerList(_count).Answers.Count - 1
                        ' Entry i of Answers is the choice for row i + 1, and its column is its
                        ' position in ColumnChoices plus one. A row left open has an empty entry,
                        ' which names no column and is skipped. If two column choices share a
                        ' text, IndexOf always picks the first.
                        If Convert.ToInt32(RowPosition(i)) = 0 Then Continue For
                        Dim rb As RadioButton = tlpQuestionAnswers.GetControlFromPosition(Convert.ToInt32(RowPosition(i)), i + 1)
                        RemoveHandler rb.CheckedChanged, AddressOf rb_CheckedChanged
                        rb.Checked = True
                        AddHandler rb.CheckedChanged, AddressOf rb_CheckedChanged

                    Next
                End If

            Case Else
        End Select
        ' Previous is hidden only on the first question when there is no introduction to go back
        ' to.
        If _count = 0 AndAlso String.IsNullOrEmpty(VisitBadgePrintDoc.Survey.IntroductionText) Then
            pbPrevious.Visible = False
        Else
            pbPrevious.Visible = True
        End If
        If _count <> _questionList.Count Then
            lblButtonTag.Text = "Next"
            pbNext.Tag = "NEXT"
            ' A single-choice answer button goes on by itself; check boxes, comment and grid need Next.
            pbNext.Visible = _questionList(_count).Index <> 0
        End If
    End Sub
    ''' <summary>
    ''' Hides navigation and grades the answers before choosing a text. The failure text appears
    ''' only when grading failed and FailureAction is 1 or 2; in every other case the feedback text
    ''' appears. ShowText may close the form immediately. When it does not, the FINISH tag makes the
    ''' next click grade again and close.
    ''' </summary>
    Private Sub ShowEndText()
        pbNext.Visible = False
        pbPrevious.Visible = False
        tlpQuestionAnswers.Visible = False
        lblQuestionText.Text = String.Empty
        tlpQuestionAnswers.RowCount = 1
        tlpQuestionAnswers.ColumnCount = 1
        CheckAnswer()
        If Not VisitBadgePrintDoc.UserStatus And (VisitBadgePrintDoc.Survey.FailureAction = 1 Or VisitBadgePrintDoc.Survey.FailureAction = 2) Then
            ShowText(VisitBadgePrintDoc.Survey.FailureText, True)
        Else
            ShowText(VisitBadgePrintDoc.Survey.FeedbackText, True)
        End If
        lblButtonTag.Text = "Finish"
        pbNext.Tag = "FINISH"
        tlpQuestionAnswers.Focus()
    End Sub
    ''' <summary>
    ''' Because AutoCheck is off, this handler unchecks every radio button in the clicked row and
    ''' then checks the clicked one. Each change fires rb_CheckedChanged, and the final Checked =
    ''' True leaves the answer built from the finished state.
    ''' </summary>
    Private Sub rb_Click(ByVal sender As Object, ByVal e As EventArgs)
        RaiseEvent IdleMode()
        Dim rb As RadioButton = sender
        Dim RowPosition As TableLayoutPanelCellPosition = tlpQuestionAnswers.GetCellPosition(rb)
        For Each crl As Control In tlpQuestionAnswers.Controls
            If TypeOf crl Is RadioButton Then
                Dim crlRB As RadioButton = crl
                Dim RowPositionRB As TableLayoutPanelCellPosition = tlpQuestionAnswers.GetCellPosition(crlRB)
                If RowPositionRB.Row = RowPosition.Row Then
                    crlRB.Checked = False
                End If
            End If
        Next
        rb.Checked = True
    End Sub
    ''' <summary>
    ''' Looks only inside FlowLayoutPanels in the answer table, so it reports True for a checked box
    ''' in the vertical layout and never sees the grid's radio buttons.
    ''' </summary>
    Private Function rb_IsChecked() As Boolean
        RaiseEvent IdleMode()
        For Each control As Control In tlpQuestionAnswers.Controls
            If TypeOf control Is FlowLayoutPanel Then
                Dim pnl As FlowLayoutPanel = control
                For Each childcontrol As Control In pnl.Controls
                    If TypeOf childcontrol Is RadioButton Then
                        If CType(childcontrol, RadioButton).Checked Then Return True
                    End If
                    If TypeOf childcontrol Is CheckBox Then
                        If CType(childcontrol, CheckBox).Checked Then Return True
                    End If
                Next
            End If
        Next
        Return False
    End Function
    ''' <summary>
    ''' Makes the clicked button's text the only answer. If that answer matches the expected
    ''' AnswerXml and the question turns on the signature area, the signature dialog opens.
    ''' Cancelling it keeps the visitor on the question; otherwise pbNext_Click advances using the
    ''' NEXT tag that ShowQuestion set.
    ''' </summary>
    Private Sub btnAnswer_Click(ByVal sender As Object, ByVal e As EventArgs)
        RaiseEvent IdleMode()
        _userAnswerList(_count).AnswerXml = String.Empty
        _userAnswerList(_count).Answers.Clear()
        Dim btn As Button = sender
        _userAnswerList(_count).Answers.Add(btn.Text)
        _userAnswerList(_count).AnswerXml = _userAnswerList(_count).ToAnswerXml()
        If _questionList(_count).AnswerXml = _userAnswerList(_count).AnswerXml And _questionList(_count).IsActivateSignArea Then
            tlpQuestionAnswers.Visible = False
            If ShowSignAreaDialog() = False Then
                tlpQuestionAnswers.Visible = True
                Return
            End If
            tlpQuestionAnswers.Visible = True
        End If
        Call pbNext_Click(sender, e)
    End Sub
    Private Function ShowSignAreaDialog() As Boolean
        Using objSignArea As New SignAreaDialogUI(VisitorName, _visitorLanguage)
            ' The dialog is centred horizontally in the client area and placed 150 px above the
            ' top of the answer table.
            objSignArea.Location = New System.Drawing.Point(CInt((ClientSize.Width - objSignArea.Width) / 2), tlpQuestionAnswers.Location.Y - 150)
            If objSignArea.ShowDialog() = Windows.Forms.DialogResult.OK Then
                If objSignArea.NoofCurve > 0 Then
                    SignatureImage = objSignArea.cntrlSignArea.picSign.Image
                End If
                Return True
            Else
                Return False
            End If
        End Using
    End Function

    ''' <summary>
    ''' Shared by the check boxes, the comment box and the grid radio buttons. It rebuilds the whole
    ''' answer from the current controls on every change, then regenerates AnswerXml, so the saved
    ''' answer always matches what is on screen.
    ''' </summary>
    Private Sub rb_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        RaiseEvent IdleMode()
        _userAnswerList(_count).AnswerXml = String.Empty
        _userAnswerList(_count).Answers.Clear()
        Select Case _questionList(_count).Index
            Case 0
                Dim rb As RadioButton = sender
                _userAnswerList(_count).Answers.Add(rb.Text)
            Case 1
                For Each ctrl As Control In tlpQuestionAnswers.Controls

                    If TypeOf ctrl Is FlowLayoutPanel Then
                        Dim pnl As FlowLayoutPanel = ctrl
                        For Each childcontrol As Control In pnl.Controls
                            Dim cbox As CheckBox = childcontrol
                            If cbox.Checked = True Then
                                _userAnswerList(_count).Answers.Add(cbox.Text)
                            End If
                        Next
                    End If
                Next

            Case 2
                Dim text As TextBox = sender
                _userAnswerList(_count).Answers.Clear()
                _userAnswerList(_count).Answers.Add(text.Text)
            Case 3
                _userAnswerList(_count).Answers.Clear()
                _userAnswerList(_count).ParseChoiceXml()
                ' One empty entry is made per row before checked buttons are written in. For 3
                ' rows with column 1 checked in row 2, Answers becomes {"", ColumnChoices(0), ""},
                ' which ShowQuestion reads back by position.
                _userAnswerList(_count).Answers.AddRange(Enumerable.Repeat(String.Empty, _questionList(_count).Choices.Count).ToArray())
                For Each control As Control In tlpQuestionAnswers.Controls
                    If TypeOf control Is Windows.Forms.RadioButton Then
                        Dim radio As RadioButton = CType(control, RadioButton)
                        If radio.Checked Then
                            Dim rowpos As TableLayoutPanelCellPosition = tlpQuestionAnswers.GetCellPosition(radio)
                            ' Each row has its own entry, so the answers stay in row order and a
                            ' row with nothing checked keeps an empty entry.
                            _userAnswerList(_count).Answers(rowpos.Row - 1) = _questionList(_count).ColumnChoices(rowpos.Column - 1)
                        End If
                    End If
                Next
        End Select
        _userAnswerList(_count).AnswerXml = _userAnswerList(_count).ToAnswerXml
    End Sub

    ''' <summary>
    ''' On the first question this returns to the introduction through ShowGUI, which reloads the
    ''' questions. Answers survive because SetAnswerList keeps a list of matching length. The button
    ''' is visible there only when an introduction exists.
    ''' </summary>
    Private Sub pbPrevious_Click(ByVal sender As Object, ByVal e As EventArgs) Handles pbPrevious.Click
        RaiseEvent IdleMode()
        If _count = 0 Then
            _isViewIntroText = True
            ShowGUI()
        ElseIf _count > 0 Then
            _count -= 1
            ShowQuestion()
        End If
    End Sub
    ''' <summary>
    ''' Dispatches on the tag left by the last screen. START acts only once, while the introduction
    ''' flag is set. NEXT advances _count, and when it reaches the question count, for example from
    ''' 2 to 3 with three questions, the end text is shown instead of a question. FINISH grades
    ''' again and closes with OK.
    ''' </summary>
    Private Sub pbNext_Click(ByVal sender As Object, ByVal e As EventArgs) Handles pbNext.Click

        RaiseEvent IdleMode()
        Select Case pbNext.Tag.ToString()
            Case "START"
                If _isViewIntroText Then
                    _isViewIntroText = False
                    If _questionlistcount = 0 Then
                        Call ShowEndText()
                    Else
                        Call ShowGUI()
                    End If

                End If
            Case "NEXT"
                If _count < _questionList.Count Then
                    _count += 1
                    If _count = _questionList.Count Then
                        Call ShowEndText()
                    Else
                        Call ShowQuestion()
                    End If
                End If
            Case "ENDTEXT"
                Call ShowEndText()
            Case "FINISH"
                CheckAnswer()
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
        End Select
    End Sub
    ''' <summary>
    ''' Walks the questions in order. Each match sets the pass state, and the first mismatch sets
    ''' the failure state and stops. For three questions with the second one wrong, question 1 sets
    ''' pass and question 2 overrides it with fail. With no questions the loop does not run and
    ''' UserStatus keeps its previous value.
    ''' </summary>
    Private Sub CheckAnswer()
        For i As Integer = 0 To Me._questionList.Count - 1
            If _questionList(i).AnswerXml <> _userAnswerList(i).AnswerXml Then
                VisitBadgePrintDoc.UserStatus = False
                BsApplicationCheckin.SurveyFailureText = VisitBadgePrintDoc.Survey.FailureText
                BsApplicationCheckin.SurveyResultBadgeText = VisitBadgePrintDoc.Survey.FailureTextBadge
                Return
            Else
                VisitBadgePrintDoc.UserStatus = True
                BsApplicationCheckin.SurveyFailureText = String.Empty
                BsApplicationCheckin.SurveyResultBadgeText = VisitBadgePrintDoc.Survey.CorrectTextBadge
            End If
        Next
    End Sub
    ''' <summary>
    ''' Uses the same comparison as CheckAnswer without changing any state. It returns True for an
    ''' empty list.
    ''' </summary>
    Private Function IsCheckAnswer() As Boolean
        For i As Integer = 0 To Me._questionList.Count - 1
            If _questionList(i).AnswerXml <> _userAnswerList(i).AnswerXml Then
                Return False
            End If
        Next
        Return True
    End Function
    ''' <summary>
    ''' Rebuilds the outer grid each time with five columns: 100 px, left margin %, centre %, right
    ''' margin %, 100 px. It has four rows: top %, centre %, a 100 px answer row, bottom %. For
    ''' width 83.33 and height 66.67, the margins are 8.335% per side and 16.665% top and bottom.
    ''' Intro mode leaves tlpQuestionAnswers out of the grid; question mode puts it in row 2 beneath
    ''' the question panel.
    ''' </summary>
    Private Sub AddTableControl(ByVal IsIntro As Boolean, Optional ByVal width As Single = 83.33, Optional ByVal height As Single = 66.67)
        Me.TableLayoutPanel1.Controls.Clear()
        Me.TableLayoutPanel1.ColumnStyles.Clear()
        Me.TableLayoutPanel1.RowStyles.Clear()
        Dim widthL As Single = CSng((100 - width) / 2)
        Dim widthR As Single = CSng((100 - width) / 2)
        Dim hightT As Single = CSng((100 - height) / 2)
        Dim hightB As Single = CSng((100 - height) / 2)
        Me.TableLayoutPanel1.ColumnCount = 5
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, widthL))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, width))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, widthR))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.pnlRight, 3, 0)
        Me.TableLayoutPanel1.SetRowSpan(Me.pnlRight, 4)
        If IsIntro Then
            Me.lblQuestionText.BorderStyle = Windows.Forms.BorderStyle.None
            Me.TableLayoutPanel1.Controls.Add(Me.pnlQuestionBackground, 2, 0)
            Me.TableLayoutPanel1.SetRowSpan(Me.pnlQuestionBackground, 5)
        Else
            Me.lblQuestionText.BorderStyle = Windows.Forms.BorderStyle.None
            Me.TableLayoutPanel1.Controls.Add(Me.pnlQuestionBackground, 2, 1)
            Me.TableLayoutPanel1.SetRowSpan(Me.pnlQuestionBackground, 1)
            Me.TableLayoutPanel1.Controls.Add(Me.tlpQuestionAnswers, 2, 2)
        End If
        Me.TableLayoutPanel1.Controls.Add(Me.pnlLeft, 1, 0)
        Me.TableLayoutPanel1.SetRowSpan(Me.pnlLeft, 4)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(12, 5)
        Me.TableLayoutPanel1.RowCount = 4
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, hightT))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, height))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, hightB))
        ' Only the vertical position changes: pbNext is centred against pnlLeft's height and
        ' pbPrevious against pnlRight's.
        Call SetTop(Me.pbNext, Me.pnlLeft)
        Call SetTop(Me.pbPrevious, Me.pnlRight)
        Call CenterToPage(Me.TableLayoutPanel1)
    End Sub
    Private Sub SetTop(ByVal con As System.Windows.Forms.Control, ByVal parentControl As System.Windows.Forms.Control)
        ' Integer division centres vertically. For a parent of 400 px and a control of 64 px, Top
        ' = 168.
        con.Top = (parentControl.Height - con.Height) \ 2
    End Sub
    Private Sub CenterToPage(ByVal con As System.Windows.Forms.Control)
        ' Centres the control within the form's client area. It is called on load, on resize and
        ' after every layout rebuild.
        con.Left = (Me.ClientSize.Width - con.Width) \ 2
        con.Top = (Me.ClientSize.Height - con.Height) \ 2
    End Sub
    Private Sub SurveyUI_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Try
            ' Any slide show runs before the survey appears. Its errors are swallowed, and the
            ' Finally block makes both this form and the main window visible again whether or not
            ' it ran.
            If _survey.IsRunPowerpointBeforeSurveyStart AndAlso IO.File.Exists(_survey.PowerPointFilePath) Then
                Dim powerPoint As New PowerPointPresentation()
                powerPoint.StartSlideShow(_survey.PowerPointFilePath, Me)
            End If
        Catch ex As Exception
        Finally
            Me.Opacity = 1
            VisitorApplication.Singleton.MainUI.Opacity = 1
        End Try

        ShowGUI()
        ' With no questions and no introduction, the end text is shown at once, which may close
        ' the form before it is ever used.
        If _questionList.Count = 0 AndAlso String.IsNullOrEmpty(VisitBadgePrintDoc.Survey.IntroductionText) Then
            Call ShowEndText()
        End If
        Call CenterToPage(Me.TableLayoutPanel1)
    End Sub
    Private Sub SurveyUI_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Resize
        Call CenterToPage(Me.TableLayoutPanel1)
    End Sub
#End Region
#Region "General function"
    Private Sub SetText(ByVal txtRichEx As RichTextBox, ByVal str As String)
        ' Text containing the RTF header marker is loaded as RTF markup; anything else is shown as
        ' plain text.
        If str.Contains("{\rtf") Then
            txtRichEx.Rtf = str
        Else
            txtRichEx.Text = str
        End If
    End Sub

#End Region

End Class
