' Previews a survey's questions one page at a time, without saving any answers. ShowDialog stores
' the question ids and the survey and calls Localize first, because ShowQuestion later uses the
' number prefix and language it fills in. On load, every question is fetched through the business
' service. The form then shows the survey's introduction text, or goes straight to the first
' question. The _count field is the shared cursor: Next, Previous and Start change it and call
' ShowQuestion, which rebuilds the answer area each time. When _count reaches the question count,
' the feedback page with the Finish button is shown instead.
Imports SolveZo.BusinessServices
Imports SolveZo.BusinessObjects
Imports SolveZo.Common
Imports Alnovik.ApplicationFramework
Imports Alnovik.BusinessServices

Public Class PreviewQuestionForm
    Private _questionIds As ArrayList = New ArrayList()
    Private _survey As Survey = New Survey()
    ''' <summary>
    ''' Index into _questionList, from 0 up to and including its Count; the value Count means the
    ''' feedback page, not a question.
    ''' </summary>
    Private _count As Integer = 0
    Private _questionList As Question.List = New Question.List()
    ''' <summary>
    ''' Lets the Start button act only once.
    ''' </summary>
    Private _isViewIntroText As Boolean = True
    Private _lblQuestionNumber As String = String.Empty
    ''' <summary>
    ''' Long language name from the string table, compared with "Svenska" to choose the word between
    ''' the two numbers.
    ''' </summary>
    Private _lang As String = String.Empty

    ''' <summary>
    ''' The dialog opens only when at least one id is given; with an empty list it returns without
    ''' showing anything. The survey's BackgroundColor is read as a packed ARGB integer.
    ''' </summary>
    Public Overloads Sub ShowDialog(ByVal owner As IWin32Window, ByVal questionIds As ArrayList, ByVal survey As Survey)
        Localize()
        _questionIds = questionIds
        _survey = survey
        Me.BackColor = System.Drawing.Color.FromArgb(_survey.BackgroundColor)
        Me.lblQuestionText.BackColor = Me.BackColor
        If _questionIds.Count > 0 Then
            MyBase.ShowDialog(owner)
        End If
    End Sub

    ''' <summary>
    ''' The intro label ends up hidden whatever view is. The text itself is shown in the question
    ''' text box.
    ''' </summary>
    Private Sub ShowInfoText(ByVal view As Boolean, ByVal infoText As String)
        Me.lblSurveyIntroText.Visible = view
        SetText(Me.lblQuestionText, infoText)
        Me.lblSurveyIntroText.Visible = False

    End Sub

    ''' <summary>
    ''' A string counts as RTF if "{\rtf" appears anywhere in it. For example "{\rtf1 ...}" is
    ''' loaded as formatting, and "How old are you?" is set as plain text.
    ''' </summary>
    Private Sub SetText(ByVal txtRich As RichTextBox, ByVal str As String)
        If str.Contains("{\rtf") Then
            txtRich.Rtf = str
        Else
            txtRich.Text = str
        End If
    End Sub

    Private Sub Localize()
        ' Me.Text is assigned twice, so the window caption ends up as the header text.
        Dim stringTable As ManagerStringTable = ManagerApplication.Singleton.Resources.Strings
        Me.Text = stringTable.PreviewSurvey_Text
        Me.Text = stringTable.PreviewSurvey_HeaderText
        _lblQuestionNumber = stringTable.PreviewSurvey_QuestionNumberText
        Me.btnPrevious.Text = stringTable.PreviewSurvey_PreviousButton
        Me.btnNext.Text = stringTable.PreviewSurvey_NextButton
        Me.btnFinish.Text = stringTable.PreviewSurvey_FinishButton
        _lang = stringTable.LanguageLongName
        stringTable = Nothing

    End Sub


    ''' <summary>
    ''' One BsQuestionGet runs per id in list order, so _questionList keeps the same order as
    ''' _questionIds. If there is introduction text, _count stays 0, so pressing Start then shows
    ''' the first question.
    ''' </summary>
    Private Sub PreviewQuestionForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim session As New ServiceSession()
        Dim loadedQuestion As Question

        For Each questionId As Long In _questionIds
            Dim s As New BsQuestionGet(questionId)
            session.ExecuteService(s)
            loadedQuestion = s.Result
            _questionList.Add(loadedQuestion)
        Next
        If Not String.IsNullOrEmpty(_survey.IntroductionText) Then
            ShowInfoText(True, _survey.IntroductionText)
            Me.lblQuestionNumberText.Visible = False
            Me.btnStart.BringToFront()
            Me.btnStart.Visible = True
            Me.btnPrevious.Visible = False
        Else
            ShowQuestion()
        End If
        Me.btnNext.Focus()
    End Sub

    ''' <summary>
    ''' With 3 questions, _count values 0 to 2 show a question and 3 shows the feedback text.
    ''' </summary>
    Private Sub ShowQuestion()
        If _count = _questionList.Count Then
            ShowInfoText(True, _survey.FeedbackText)
            Me.btnNext.Visible = False
            Me.btnFinish.Visible = True
            Me.lblQuestionNumberText.Visible = False
            Me.btnPrevious.Visible = False
            Me.tlpQuestionAnswers.Visible = False
        Else
            Me.btnNext.Visible = True
            Me.btnFinish.Visible = False
            Me.btnStart.Visible = False
            Me.btnNext.Visible = True
            ShowInfoText(False, String.Empty)
            Me.lblQuestionNumberText.Visible = True
            ' Controls are disposed from the last index down, because disposing a control removes
            ' it from the collection and would shift the later indexes.
            For i As Integer = Me.tlpQuestionAnswers.Controls.Count - 1 To 0 Step -1
                Me.tlpQuestionAnswers.Controls(i).Dispose()
            Next
            Me.tlpQuestionAnswers.Controls.Clear()
            Me.lblQuestionText.Parent = Me.FlowLayoutPanel1
            SetText(Me.lblQuestionText, _questionList(_count).Text)
            Dim [of] As String = "of"

            If _lang = "Svenska" Then
                [of] = "av"
            End If
            ' For example, with _count 1 and 5 questions, this shows the prefix followed by "2 of
            ' 5", or "2 av 5" for Swedish.
            Me.lblQuestionNumberText.Text = _lblQuestionNumber + (_count + 1).ToString() + " " + [of] + " " + _questionList.Count.ToString()
            ' Previous is shown from the second question on; on the first question it keeps its
            ' earlier visibility.
            If _count > 0 Then
                Me.btnPrevious.Visible = True
            End If
            ' Index selects the answer widget: 0 single choice, 1 multiple choice, 2 free text, 3
            ' grid. Any other value leaves the answer table empty.
            Select Case _questionList(_count).Index
                Case 0
                    Dim pnl As FlowLayoutPanel = New FlowLayoutPanel()
                    pnl.AutoScroll = True
                    pnl.BorderStyle = BorderStyle.None
                    pnl.Dock = DockStyle.Fill
                    pnl.FlowDirection = FlowDirection.TopDown
                    pnl.WrapContents = True
                    Me.tlpQuestionAnswers.RowCount = 1
                    Me.tlpQuestionAnswers.ColumnCount = 1
                    Me.tlpQuestionAnswers.Controls.Add(pnl)
                    ' The choice XML must be parsed before Choices is read.
                    _questionList(_count).ParseChoiceXml()
                    Dim choice As String
                    For Each choice In _questionList(_count).Choices
                        Dim rb As RadioButton = New RadioButton()
                        rb.AutoSize = True
                        rb.Text = choice
                        pnl.Controls.Add(rb)
                    Next

                Case 1
                    Dim pnl As FlowLayoutPanel = New FlowLayoutPanel()
                    pnl.AutoScroll = True
                    pnl.BorderStyle = BorderStyle.None
                    pnl.Dock = DockStyle.Fill
                    pnl.FlowDirection = FlowDirection.TopDown
                    pnl.WrapContents = True
                    Me.tlpQuestionAnswers.RowCount = 1
                    Me.tlpQuestionAnswers.ColumnCount = 1
                    Me.tlpQuestionAnswers.Controls.Add(pnl)
                    _questionList(_count).ParseChoiceXml()
                    Dim choice As String
                    For Each choice In _questionList(_count).Choices
                        Dim chkChoice As CheckBox = New CheckBox()
                        chkChoice.AutoSize = True
                        chkChoice.Text = choice
                        pnl.Controls.Add(chkChoice)
                    Next
                Case 2
                    Dim txtbox As TextBox = New TextBox()
                    Me.tlpQuestionAnswers.RowCount = 1
                    Me.tlpQuestionAnswers.ColumnCount = 1
                    Me.tlpQuestionAnswers.Controls.Add(txtbox)
                    txtbox.Dock = DockStyle.Fill
                    txtbox.Multiline = True
                    txtbox.ScrollBars = ScrollBars.Both
                    _questionList(_count).ParseAnswerXml()

                ' The grid has one extra row for column headings and one extra column for row
                ' labels. For example, 2 row choices and 3 column choices give a 3 by 4 table: 2
                ' labels in column 0, 3 headings in row 0 and 6 radio buttons, with cell (0,0)
                ' left empty.
                Case 3
                    Me._questionList(_count).ParseChoiceXml()

                    Me.tlpQuestionAnswers.RowCount = Me._questionList(_count).Choices.Count + 1
                    Me.tlpQuestionAnswers.ColumnCount = Me._questionList(_count).ColumnChoices.Count + 1

                    Dim iRowCount As Integer = Me.tlpQuestionAnswers.RowCount
                    Dim iColumnCount As Integer = Me.tlpQuestionAnswers.ColumnCount


                    ' AutoSize styles are inserted at positions 1 through the row count, ahead of
                    ' any styles already in the collection.
                    For i As Integer = 1 To iRowCount
                        Dim rStyle As New RowStyle()
                        rStyle.SizeType = SizeType.AutoSize
                        Me.tlpQuestionAnswers.RowStyles.Insert(i, rStyle)

                    Next

                    For i As Integer = 1 To iColumnCount
                        Dim cStyle As New ColumnStyle()
                        cStyle.SizeType = SizeType.AutoSize
                        Me.tlpQuestionAnswers.ColumnStyles.Insert(i, cStyle)
                    Next

                    ' irc and icc count separately into Choices and ColumnChoices, because the
                    ' table indexes are offset by one from the list indexes.
                    Dim ic As Integer = 0
                    Dim irc As Integer = 0
                    Dim icc As Integer = 0

                    ' Both loops run up to Count inclusive, so they cover the extra heading row
                    ' and label column.
                    For i As Integer = 0 To Me._questionList(_count).Choices.Count
                        For ic = 0 To Me._questionList(_count).ColumnChoices.Count
                            If ic = 0 And i <> 0 And Me._questionList(_count).Choices.Count >= i Then

                                Dim lblChoice As Label = New Label()
                                lblChoice.Text = Me._questionList(_count).Choices(irc).ToString()
                                lblChoice.Anchor = AnchorStyles.None
                                Dim rStyle As New RowStyle(SizeType.Absolute, 30)
                                Me.tlpQuestionAnswers.RowStyles.Add(rStyle)
                                Me.tlpQuestionAnswers.Controls.Add(lblChoice, ic, i)
                                irc = irc + 1

                            ElseIf ic <> 0 And i <> 0 And i > 0 Then

                                Dim rb As RadioButton = New RadioButton()
                                rb.Anchor = AnchorStyles.None
                                ' Automatic checking is off because all radio buttons share one
                                ' container and would act as a single group. rb_Click keeps the
                                ' choice exclusive within each row instead.
                                rb.AutoCheck = False
                                AddHandler rb.Click, AddressOf rb_Click
                                Dim rStyle As New RowStyle(SizeType.Absolute, 30)
                                Me.tlpQuestionAnswers.RowStyles.Add(rStyle)
                                Me.tlpQuestionAnswers.Controls.Add(rb, ic, i)

                            ElseIf ic <> 0 And i = 0 And Me._questionList(_count).ColumnChoices.Count >= ic Then
                                Dim lblColChoice As Label = New Label()
                                lblColChoice.Text = Me._questionList(_count).ColumnChoices(icc).ToString()
                                lblColChoice.Anchor = AnchorStyles.None
                                Dim rStyle As New RowStyle(SizeType.Absolute, 30)
                                Me.tlpQuestionAnswers.RowStyles.Add(rStyle)
                                Me.tlpQuestionAnswers.Controls.Add(lblColChoice, ic, i)
                                icc = icc + 1
                            End If
                        Next
                    Next
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Clears every radio button in the clicked button's table row, then checks the clicked one.
    ''' This makes each row its own group: clicking column 2 in row 1 unchecks column 1 in row 1 but
    ''' leaves row 2 as it was.
    ''' </summary>
    Private Sub rb_Click(ByVal sender As Object, ByVal e As System.EventArgs)



        Dim rb As RadioButton = DirectCast(sender, RadioButton)
        Dim tablepos As New TableLayoutPanelCellPosition()
        tablepos = Me.tlpQuestionAnswers.GetCellPosition(rb)

        For Each tlc As Control In Me.tlpQuestionAnswers.Controls
            If TypeOf tlc Is RadioButton Then
                Dim tlrb As RadioButton = DirectCast(tlc, RadioButton)
                If Me.tlpQuestionAnswers.GetCellPosition(tlrb).Row = tablepos.Row Then


                    tlrb.Checked = False
                End If
            End If
        Next

        rb.Checked = True
    End Sub

    Private Sub btnFinish_Click(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Clicking, double-clicking or selecting in the question text moves focus to the surrounding
    ''' panel, so the text box does not keep the focus or a caret.
    ''' </summary>
    Private Sub lblQuestionText_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblQuestionText.MouseDown
        Me.FlowLayoutPanel1.Focus()
    End Sub

    ''' <summary>
    ''' The arrow cursor keeps the text box from showing a text-editing cursor.
    ''' </summary>
    Private Sub lblQuestionText_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblQuestionText.MouseMove
        Me.lblQuestionText.Cursor = Cursors.Arrow
    End Sub

    Private Sub lblQuestionText_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblQuestionText.Click
        Me.FlowLayoutPanel1.Focus()
    End Sub

    Private Sub lblQuestionText_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblQuestionText.DoubleClick
        Me.FlowLayoutPanel1.Focus()
    End Sub


    Private Sub lblQuestionText_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblQuestionText.SelectionChanged
        Me.FlowLayoutPanel1.Focus()
    End Sub


    Private Sub SplitContainer1_Panel2_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)

    End Sub

    Private Sub hdrTopPreviewSurvey_Load(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub SplitContainer2_Panel1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles SplitContainer2.Panel1.Paint

    End Sub

    ''' <summary>
    ''' _count never goes below 0.
    ''' </summary>
    Private Sub btnPrevious_Click_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrevious.Click
        If _count > 0 Then
            _count -= 1
            ShowQuestion()
        Else

        End If
    End Sub

   
    ''' <summary>
    ''' After the first press, Start does nothing more.
    ''' </summary>
    Private Sub btnStart_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnStart.Click
        If _isViewIntroText Then
            _isViewIntroText = False
            ShowQuestion()
            Return
        End If

    End Sub

    ''' <summary>
    ''' _count can reach _questionList.Count, so Next on the last question leads to the feedback
    ''' page, where Next is hidden.
    ''' </summary>
    Private Sub btnNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNext.Click
        If _count < _questionList.Count Then
            _count += 1
            ShowQuestion()
        Else

        End If
    End Sub




    ''' <summary>
    ''' Finish only closes the dialog; nothing entered in the preview is kept.
    ''' </summary>
    Private Sub btnFinish_Click_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFinish.Click
        Me.Close()


    End Sub

End Class
