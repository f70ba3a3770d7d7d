' Edits a multi-scale question. Row choices and column choices are typed one per line into two
' text boxes, and a table of radio buttons, one row per row choice and one column per column
' choice, lets the user mark one column for each row as that row's answer. Activated resets the
' page and, in Edit mode, loads the stored question through BsQuestionGet, then rebuilds the grid
' with its saved answers checked. Any change to either choice box rebuilds the grid from the text
' and discards earlier marks. Save copies the form into the shared question field, validates it,
' stores it with BsQuestionSave and returns to the previous page.
Imports Alnovik.ApplicationFramework
Imports Alnovik.BusinessServices
Imports SolveZo.Common
Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices
Imports Alnovik.ApplicationFramework.PageManager

Public Class MultiScalesQuestionTypeUI
    Inherits PageBase
    Implements ISettingPage
    Public Shared Provider As New GenericSingletonPageProvider(Of MultiScalesQuestionTypeUI)
    ''' <summary>
    ''' Working question shared by the TextChanged rebuild and UpdateQuestion. It is replaced on
    ''' every activation, and in Edit mode it becomes the question selected in SurveyListUI.
    ''' </summary>
    Private question As New Question

    Public Overrides Sub Activated()
        question = New Question
        ClearControls()
        ' Picks the fourth combo entry, which LocalizePage adds as the multiscale option.
        cbQuestionTypes.SelectedIndex = 3
        If SurveyListUI.SelectedMode = "Edit" Then
            question = SurveyListUI.selectedQuestion
            Dim Session As New Alnovik.BusinessServices.ServiceSession

            ' The stored copy is fetched by the selected question's ID number, so the form shows
            ' saved data rather than whatever the list held.
            Dim Service As New BsQuestionGet(question.ID.Number)
            Session.ExecuteService(Service)
            Dim result As Question = Service.Result
            If Not result Is Nothing Then
                txtQuestionName.Text = result.Name
                txtQuestionText.Text = result.Text

                result.ParseChoiceXml()
                Dim Option_ As String
                For Each Option_ In result.ColumnChoices
                    ' Each append raises TextChanged, so question's lists and the grid are rebuilt
                    ' from the text boxes after every line. The grid is cleared and rebuilt once
                    ' more below.
                    txtQuestionColumnChoices.Text += Option_ & System.Environment.NewLine
                Next
                For Each Option_ In result.Choices
                    txtQuestionRowChoices.Text += Option_ & System.Environment.NewLine
                Next
                Dim row, column As Integer
                tlpAnswer.Controls.Clear()
                tlpAnswer.RowCount = result.Choices.Count + 1
                tlpAnswer.ColumnCount = result.ColumnChoices.Count + 1
                Dim rowIndex, columnIndex As Integer
                rowIndex = 0
                columnIndex = 0
                ' Row 0 holds column header labels, column 0 holds row labels, cell (0,0) stays
                ' empty, and every other cell gets a radio button. For 2 row choices and 3 column
                ' choices this gives a 3x4 table with 2 row labels, 3 header labels and 6 buttons.
                For row = 0 To question.Choices.Count
                    For column = 0 To question.ColumnChoices.Count
                        If column = 0 And row <> 0 And question.Choices.Count >= row Then
                            Dim label As Label = New Label()
                            label.Text = question.Choices.Item(rowIndex).ToString
                            label.Anchor = AnchorStyles.None
                            tlpAnswer.Controls.Add(label, column, row)
                            rowIndex = rowIndex + 1
                        ElseIf column <> 0 And row <> 0 And row > 0 Then
                            Dim rb As RadioButton = New RadioButton
                            rb.Name = "rb" + row.ToString + column.ToString
                            rb.Anchor = AnchorStyles.None
                            ' Automatic checking is off so rb_Click can enforce one checked button
                            ' per row. Otherwise all buttons in the panel would act as one group.
                            rb.AutoCheck = False
                            AddHandler rb.Click, AddressOf rb_Click
                            tlpAnswer.Controls.Add(rb, column, row)
                        ElseIf column <> 0 And row = 0 And question.ColumnChoices.Count >= column Then
                            Dim label As Label = New Label()
                            label.Text = question.ColumnChoices.Item(columnIndex).ToString
                            label.Anchor = AnchorStyles.None
                            tlpAnswer.Controls.Add(label, column, row)
                            columnIndex = columnIndex + 1
                        End If
                    Next
                Next

                result.ParseAnswerXml()
                Dim arr As New ArrayList
                Dim answer As Object
                For Each answer In result.Answers
                    ' Maps each answer to its grid column. With ColumnChoices {Low, Mid, High} and
                    ' Answers {High, Low}, arr becomes {3, 1}, so row 1 column 3 and row 2 column
                    ' 1 are checked. The i-th answer is taken to belong to row i+1.
                    Dim position As Integer = result.ColumnChoices.IndexOf(answer)
                    arr.Add(position + 1)
                Next
                For index As Integer = 0 To result.Answers.Count - 1
                    Dim ctrl As Control = tlpAnswer.GetControlFromPosition(Convert.ToInt32(arr(index)), index + 1)
                    Dim rb As RadioButton = CType(ctrl, RadioButton)
                    rb.Checked = True
                Next
            End If
        End If
        txtQuestionName.Focus()
    End Sub
    Protected Overrides Sub LocalizePage(ByVal strings As Common.ManagerStringTable)
        With strings
            hdrTopCreateSurvey.InfoHeaderText = .MultiscaleQuestionTypeUI_hdrTopHeaderText
            hdrTopCreateSurvey.InfoText = .MultiscaleQuestionTypeUI_hdrTopInfoText
            lblQuestionType.Text = .MultiscaleQuestionTypeUI_lblQuestionType
            lblQuestionName.Text = .MultiscaleQuestionTypeUI_lblQuestionName
            lblQuestionText.Text = .MultiscaleQuestionTypeUI_lblQuestionText
            lblQuestionColumnChoices.Text = .MultiscaleQuestionTypeUI_lblColumnChoices
            lblQuestionRowChoices.Text = .MultiscaleQuestionTypeUI_lblRowChoices
            lblQuestionAnswer.Text = .MultiscaleQuestionTypeUI_lblAnswer
            btnQuestionSave.Text = .MultiscaleQuestionTypeUI_btnSave
            btnQuestionCancel.Text = .MultiscaleQuestionTypeUI_btnCancel
            cbQuestionTypes.Items.Clear()
            cbQuestionTypes.Items.Add(.QuestiontypeUI_SingleOption)
            cbQuestionTypes.Items.Add(.QuestiontypeUI_MultiOption)
            cbQuestionTypes.Items.Add(.QuestiontypeUI_CommentOption)
            cbQuestionTypes.Items.Add(.QuestiontypeUI_MultiscaleOption)
        End With
    End Sub
    ''' <summary>
    ''' Removes styles as well as controls, so the style blocks in the rebuild handler find none and
    ''' add none.
    ''' </summary>
    Private Sub ClearControls()
        txtQuestionName.Text = String.Empty
        txtQuestionText.Text = String.Empty
        txtQuestionRowChoices.Text = String.Empty
        txtQuestionColumnChoices.Text = String.Empty
        tlpAnswer.Controls.Clear()
        tlpAnswer.RowStyles.Clear()
        tlpAnswer.ColumnStyles.Clear()
        Me.errorProvider.Clear()
    End Sub
    ''' <summary>
    ''' Wired to the column-choices box, while txtQuestionColumnChoices_TextChanged forwards the
    ''' row-choices box here, so editing either box rebuilds both lists and the whole grid.
    ''' </summary>
    Private Sub txtQuestionRowChoices_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtQuestionColumnChoices.TextChanged
        ' The controls are copied to an array before clearing, so disposing them does not alter
        ' the collection being enumerated. Clear only detaches the controls, so they are disposed
        ' explicitly.
        Dim oldControls(tlpAnswer.Controls.Count - 1) As Control
        tlpAnswer.Controls.CopyTo(oldControls, 0)
        tlpAnswer.Controls.Clear()
        For Each oldControl As Control In oldControls
            oldControl.Dispose()
        Next
        question.Choices.Clear()
        question.ColumnChoices.Clear()
        Dim index As Integer
        Dim row, column As Integer
        For index = 0 To txtQuestionColumnChoices.Lines.Length - 1
            ' Blank and whitespace-only lines are skipped, and entries are stored trimmed.
            If Not String.IsNullOrEmpty(txtQuestionColumnChoices.Lines(index).Trim()) Then
                question.ColumnChoices.Add(txtQuestionColumnChoices.Lines(index).Trim())
            End If
        Next
        For index = 0 To txtQuestionRowChoices.Lines.Length - 1
            If Not String.IsNullOrEmpty(txtQuestionRowChoices.Lines(index).Trim()) Then
                question.Choices.Add(txtQuestionRowChoices.Lines(index).Trim())
            End If
        Next

        ' The extra row and column hold the labels. For example, 3 row choices and 2 column
        ' choices give RowCount 4 and ColumnCount 3.
        tlpAnswer.RowCount = question.Choices.Count + 1
        tlpAnswer.ColumnCount = question.ColumnChoices.Count + 1
        ' This runs only when the panel already has row styles, and then inserts AutoSize styles
        ' from index 1.
        If tlpAnswer.RowStyles.Count > 0 Then
            Dim n As Integer = tlpAnswer.RowCount
            Dim i As Integer
            For i = 1 To n
                Dim rs As New RowStyle
                rs.SizeType = SizeType.AutoSize
                tlpAnswer.RowStyles.Insert(i, rs)
            Next
        End If
        If tlpAnswer.ColumnStyles.Count > 0 Then
            Dim n As Integer = tlpAnswer.ColumnCount
            Dim i As Integer
            For i = 1 To n
                Dim cs As New ColumnStyle
                cs.SizeType = SizeType.AutoSize
                tlpAnswer.ColumnStyles.Insert(i, cs)
            Next
        End If
        Dim rowIndex, columnIndex As Integer
        rowIndex = 0
        columnIndex = 0
        For row = 0 To question.Choices.Count
            For column = 0 To question.ColumnChoices.Count
                If column = 0 And row <> 0 And question.Choices.Count >= row Then
                    Dim label As Label = New Label()
                    label.Text = question.Choices.Item(rowIndex).ToString
                    label.Anchor = AnchorStyles.None
                    tlpAnswer.Controls.Add(label, column, row)
                    rowIndex = rowIndex + 1
                ElseIf column <> 0 And row <> 0 And row > 0 Then
                    Dim rb As RadioButton = New RadioButton
                    rb.Name = "rb" + row.ToString + column.ToString
                    rb.Anchor = AnchorStyles.None
                    rb.AutoCheck = False
                    AddHandler rb.Click, AddressOf rb_Click
                    tlpAnswer.Controls.Add(rb, column, row)
                ElseIf column <> 0 And row = 0 And question.ColumnChoices.Count >= column Then
                    Dim label As Label = New Label()
                    label.Text = question.ColumnChoices.Item(columnIndex).ToString
                    label.Anchor = AnchorStyles.None
                    tlpAnswer.Controls.Add(label, column, row)
                    columnIndex = columnIndex + 1
                End If
            Next
        Next

    End Sub
    ''' <summary>
    ''' Gives each row its own exclusive choice. Every button in the clicked button's row is
    ''' unchecked, then the clicked one is checked. Buttons in other rows keep their state.
    ''' </summary>
    Private Sub rb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim rb As RadioButton = CType(sender, RadioButton)
        Dim rbtn As TableLayoutPanelCellPosition = tlpAnswer.GetCellPosition(rb)
        For Each ctrl As Control In tlpAnswer.Controls
            If TypeOf ctrl Is RadioButton Then
                Dim rbc As RadioButton = CType(ctrl, RadioButton)
                If tlpAnswer.GetCellPosition(rbc).Row = rbtn.Row Then
                    rbc.Checked = False
                End If
            End If
        Next
        rb.Checked = True
    End Sub

    ''' <summary>
    ''' Lets the row-choices box share the single rebuild routine.
    ''' </summary>
    Private Sub txtQuestionColumnChoices_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtQuestionRowChoices.TextChanged
        txtQuestionRowChoices_TextChanged(sender, e)
    End Sub
    ''' <summary>
    ''' If validation fails, nothing is saved and the page stays open with the error icons set by
    ''' CheckQuestionValues.
    ''' </summary>
    Private Sub btnQuestionSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQuestionSave.Click

        Dim questionObj As Question = UpdateQuestion()

        Dim valid As Boolean = CheckQuestionValues(questionObj)

        If valid Then

            Dim service As New BsQuestionSave(questionObj)
            service.Execute()

            ManagerApplication.Singleton.Pages.Navigation.NavigateToPreviousPage()
        End If
    End Sub
    ''' <summary>
    ''' Earlier errors are cleared first. Every check runs instead of stopping at the first failure,
    ''' so all faulty fields are flagged together.
    ''' </summary>
    Private Function CheckQuestionValues(ByVal question As Question) As Boolean
        Dim strings As ManagerStringTable = ManagerApplication.Singleton.Resources.Strings
        errorProvider.Clear()
        Dim valid As Boolean = True

        ' Name and Text were trimmed in UpdateQuestion, so whitespace-only input counts as empty
        ' here.
        If String.IsNullOrEmpty(question.Name) Then
            errorProvider.SetError(txtQuestionName, strings.Error_QuestionName)
            valid = False
        End If

        If String.IsNullOrEmpty(question.Text) Then
            errorProvider.SetError(txtQuestionText, strings.Error_QuestionText)
            valid = False
        End If

        If question.Choices.Count = 0 Then
            errorProvider.SetError(txtQuestionRowChoices, strings.Error_RowChoices)
            valid = False
        End If
        If question.ColumnChoices.Count = 0 Then
            errorProvider.SetError(txtQuestionColumnChoices, strings.Error_ColumnChoices)
            valid = False
        End If
        ' Only checked buttons become answers, so a row with no mark leaves fewer answers than row
        ' choices and fails here.
        If question.Answers.Count < question.Choices.Count Then
            errorProvider.SetError(tlpAnswer, strings.Error_AnswerList)
            valid = False
        End If
        Return valid
    End Function
    ''' <summary>
    ''' Reads the form back into the shared question field and returns that same object. The choice
    ''' lists are rebuilt from the text boxes, and ChoiceXml is serialized only after both lists are
    ''' filled.
    ''' </summary>
    Private Function UpdateQuestion() As Question
        question.Type = cbQuestionTypes.SelectedItem.ToString
        question.Name = txtQuestionName.Text.Trim
        question.Text = txtQuestionText.Text.Trim
        question.Index = 3
        ' The question field is a new object unless the page is in Edit mode. Create mode sets
        ' the ID to 0.
        If SurveyListUI.SelectedMode = "Create" Then
            question.ID.Number = 0
        End If

        question.Choices.Clear()
        question.ColumnChoices.Clear()
        ' Answers are emptied so only buttons that are currently checked are recorded.
        question.Answers.Clear()

        Dim index As Integer
        For index = 0 To txtQuestionColumnChoices.Lines.Length - 1
            If Not String.IsNullOrEmpty(txtQuestionColumnChoices.Lines(index).Trim()) Then
                question.ColumnChoices.Add(txtQuestionColumnChoices.Lines(index).Trim())
            End If
        Next
        For index = 0 To txtQuestionRowChoices.Lines.Length - 1
            If Not String.IsNullOrEmpty(txtQuestionRowChoices.Lines(index).Trim()) Then
                question.Choices.Add(txtQuestionRowChoices.Lines(index).Trim())
            End If
        Next
        question.ChoiceXml = question.ToChoiceXml()


        Dim control As Control
        ' Controls were added row by row, top to bottom, so checked buttons are read in row order.
        ' This matches Activated, which restores the i-th answer to row i+1.
        For Each control In tlpAnswer.Controls
            If TypeOf control Is RadioButton Then
                Dim rb As RadioButton = CType(control, RadioButton)
                If rb.Checked = True Then
                    Dim rbtn As TableLayoutPanelCellPosition = tlpAnswer.GetCellPosition(rb)
                    ' Grid column c shows ColumnChoices(c - 1) because column 0 holds the row
                    ' labels. A check in column 2 stores the second column choice.
                    question.Answers.Add(question.ColumnChoices.Item(rbtn.Column - 1))
                End If
            End If
        Next

        ' AnswerXml is built after Answers is complete, so it reflects the current marks.
        question.AnswerXml = question.ToAnswerXml()
        Return question
    End Function

    Private Sub btnQuestionCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQuestionCancel.Click
        ManagerApplication.Singleton.Pages.Navigation.NavigateToPreviousPage()
    End Sub

    Private Sub tlpAnswer_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles tlpAnswer.Paint

    End Sub

    ''' <summary>
    ''' Reports to the page framework that this page is not a security page.
    ''' </summary>
    Public Function IsSecurityPage() As Boolean Implements Alnovik.ApplicationFramework.PageManager.ISettingPage.IsSecurityPage
        Return False
    End Function

    Public Property IsAuthorized() As Boolean Implements PageManager.ISettingPage.IsAuthorized
        Get

        End Get
        Set(ByVal value As Boolean)

        End Set
    End Property
End Class
