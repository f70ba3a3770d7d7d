' Backs a settings page for creating or editing a single-select question. Activated resets the
' controls each time the page is shown. In Edit mode it also reloads the stored question through a
' service call and fills the name, text, choices and answer list. Saving rebuilds the question
' from the controls in UpdateQuestion, validates it in CheckSurveyValues, stores it with
' BsQuestionSave and navigates back. Activated sets the question field, and UpdateQuestion later
' writes into it, so the page must be activated before any save.
Imports Alnovik.ApplicationFramework
Imports Alnovik.ApplicationFramework.PageManager
Imports Alnovik.BusinessServices
Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices
Imports SolveZo.Common

Public Class SingleSelectQuestionTypeUI
    Inherits PageBase
    Implements ISettingPage

    ''' <summary>
    ''' Holds the question that UpdateQuestion fills and returns. Activated replaces it on every
    ''' activation, so Create mode always starts from a fresh object.
    ''' </summary>
    Private question As New Question

    Public Shared Provider As New GenericSingletonPageProvider(Of SingleSelectQuestionTypeUI)


    Public Overrides Sub Activated()
        Me.question = New Question
        ClearControls()
        Me.txtQuestionName.Focus()
        Me.cbQuestionTypes.SelectedIndex = 0
        If SurveyListUI.SelectedMode = "Edit" Then

            ' Keeping the selected object here carries its ID into UpdateQuestion, so an edit
            ' saves under the existing ID rather than 0.
            Me.question = SurveyListUI.selectedQuestion

            Dim _session As New Alnovik.BusinessServices.ServiceSession
            ' The controls are filled from a fresh fetch by that ID, not from the selected object
            ' itself.
            Dim _serviceGet As New BsQuestionGet(question.ID.Number)

            _session.ExecuteService(_serviceGet)

            Dim _question As Question = _serviceGet.Result

            If _question IsNot Nothing Then
                Me.txtQuestionName.Text = _question.Name
                ' Text containing the RTF header goes through the RTF setter; any other text is
                ' loaded as plain text.
                If _question.Text.Contains("{\rtf") Then
                    Me.txtQuestionText.RTFText = _question.Text
                Else
                    Me.txtQuestionText.RTBText = _question.Text
                End If

                ' ParseChoiceXml fills Choices from the stored XML. Each choice becomes one line
                ' of the choices box and one answer item, so three choices give three lines and
                ' three items.
                _question.ParseChoiceXml()

                For Each _choice As String In _question.Choices

                    Me.txtQuestionChoices.Text &= _choice & Environment.NewLine

                    Me.cbAnswer.Items.Add(_choice)

                Next

                _question.ParseAnswerXml()

                ' Only the first stored answer is selected, matching the single-answer nature of
                ' the page.
                Me.cbAnswer.SelectedItem = _question.Answers(0).ToString

                Me.chkStretchText.Checked = _question.IsStretchText

                Me.numHorizontal.Value = _question.HorizontalSize

                Me.numVertical.Value = _question.VerticalSize

                Me.chkActivateSignArea.Checked = _question.IsActivateSignArea

            End If
        End If

    End Sub

    Protected Overrides Sub LocalizePage(ByVal strings As Common.ManagerStringTable)

        With strings
            Me.hdrTopCreateSurvey.InfoHeaderText = .SingleSelectQuestionTypeUI_hdrTopHeaderText
            Me.hdrTopCreateSurvey.InfoText = .SingleSelectQuestionTypeUI_hdrTopInfoText
            Me.lblQuestionType.Text = .SingleSelectQuestionTypeUI_lblQuestionType
            Me.lblQuestionName.Text = .SingleSelectQuestionTypeUI_lblQuestionName
            Me.lblQuestionText.Text = .SingleSelectQuestionTypeUI_lblQuestionText
            Me.lblQuestionChoices.Text = .SingleSelectQuestionTypeUI_lblQuestionChoices
            Me.lblAnswer.Text = .SingleSelectQuestionTypeUI_lblQuestionAnswer
            Me.chkStretchText.Text = .SingleSelectQuestionTypeUI_ChkStretchText
            Me.lblHorisontal.Text = .SingleSelectQuestionTypeUI_lblHorizontal
            Me.lblVertical.Text = .SingleSelectQuestionTypeUI_lblVertical
            Me.chkActivateSignArea.Text = .SingleSelectQuestionTypeUI_chkActivateSignArea
            Me.btnQuestionSave.Text = .SingleSelectQuestionTypeUI_btnSave
            Me.btnQuestionCancel.Text = .SingleSelectQuestionTypeUI_btnCancel
            ' The list is cleared before adding, so repeated localization does not duplicate
            ' entries. Activated then selects index 0, the single option entry.
            Me.cbQuestionTypes.Items.Clear()
            Me.cbQuestionTypes.Items.Add(.QuestiontypeUI_SingleOption)
            Me.cbQuestionTypes.Items.Add(.QuestiontypeUI_MultiOption)
            Me.cbQuestionTypes.Items.Add(.QuestiontypeUI_CommentOption)
            Me.cbQuestionTypes.Items.Add(.QuestiontypeUI_MultiscaleOption)
        End With
    End Sub

    Private Sub ClearControls()
        Me.txtQuestionName.Text = String.Empty
        Me.txtQuestionText.rtb.Rtf = String.Empty
        Me.txtQuestionChoices.Text = String.Empty
        Me.cbAnswer.Items.Clear()
        Me.errorProvider.Clear()

        ' The designer values of the stretch, size and sign-area controls.
        Me.chkStretchText.Checked = False
        Me.numHorizontal.Value = 60
        Me.numVertical.Value = 60
        Me.chkActivateSignArea.Checked = False

    End Sub

    Private Sub btnQuestionSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQuestionSave.Click
        Dim _question As Question = UpdateQuestion()

        ' Validation runs on the rebuilt question, not on the raw controls.
        Dim _valid As Boolean = CheckSurveyValues(_question)

        If _valid Then

            Dim _service As New BsQuestionSave(_question)
            _service.Execute()

            ' Navigation happens only after a save. When validation fails, the page stays open
            ' with its error marks shown.
            ManagerApplication.Singleton.Pages.Navigation.NavigateToPreviousPage()

        End If
    End Sub

    ''' <summary>
    ''' Checks all four rules without stopping at the first failure, so every failing control gets
    ''' its own error mark. It returns True only when none of them fail.
    ''' </summary>
    Private Function CheckSurveyValues(ByVal question As Question) As Boolean

        Dim _strings As ManagerStringTable = ManagerApplication.Singleton.Resources.Strings

        Me.errorProvider.Clear()

        Dim _valid As Boolean = True

        If String.IsNullOrEmpty(question.Name) Then
            errorProvider.SetError(txtQuestionName, _strings.Error_QuestionName)
            _valid = False
        End If

        If String.IsNullOrEmpty(question.Text) Then
            ' The error is attached to the inner rich text box, where the user types.
            errorProvider.SetError(txtQuestionText.rtb, _strings.Error_QuestionText)
            _valid = False
        End If

        If question.Choices.Count = 0 Then
            errorProvider.SetError(Me.txtQuestionChoices, _strings.Error_Choices)
            _valid = False
        End If

        If question.Answers.Count = 0 Then
            errorProvider.SetError(Me.cbAnswer, _strings.Error_AnswerList)
            _valid = False
        End If
        Return _valid
    End Function

    Private Function UpdateQuestion() As Question

        ' New lists stop choices and answers from an earlier save attempt from piling up on the
        ' reused question object.
        Me.question.Choices = New ArrayList
        Me.question.Answers = New ArrayList
        Me.question.Type = Me.cbQuestionTypes.SelectedItem.ToString
        Me.question.Name = Me.txtQuestionName.Text.Trim
        ' RichText returns an empty string when the visible text is blank, so whitespace-only
        ' formatted text fails the text check.
        Me.question.Text = Me.RichText(Me.txtQuestionText)
        Me.question.Index = 0
        Me.question.IsStretchText = Me.chkStretchText.Checked
        Me.question.HorizontalSize = Convert.ToInt32(Me.numHorizontal.Value)
        Me.question.VerticalSize = Convert.ToInt32(Me.numVertical.Value)
        Me.question.IsActivateSignArea = Me.chkActivateSignArea.Checked

        ' Create mode saves the question as a new one, with ID 0.
        If SurveyListUI.SelectedMode = "Create" Then
            Me.question.ID.Number = 0
        End If

        ' Each non-blank line, trimmed, becomes a choice. For example, the lines "Red", "  " and "
        ' Blue " give the two choices Red and Blue.
        For _count As Integer = 0 To Me.txtQuestionChoices.Lines.Length - 1 Step 1
            If Not String.IsNullOrEmpty(Me.txtQuestionChoices.Lines(_count).Trim) Then
                Me.question.Choices.Add(Me.txtQuestionChoices.Lines(_count).Trim)
            End If
        Next

        Me.question.ChoiceXml = Me.question.ToChoiceXml()

        ' With nothing selected, Answers stays empty and CheckSurveyValues rejects the question.
        If cbAnswer.SelectedIndex >= 0 Then
            Me.question.Answers.Add(Me.cbAnswer.SelectedItem.ToString)
            Me.question.AnswerXml = Me.question.ToAnswerXml()
        End If

        Return Me.question

    End Function
    ''' <summary>
    ''' Rebuilding the list on Enter keeps the answers in step with edited choices, using the same
    ''' trimming rule as UpdateQuestion. Clearing the items also drops any current selection.
    ''' </summary>
    Private Sub cbAnswer_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbAnswer.Enter
        Me.cbAnswer.Items.Clear()
        For _count As Integer = 0 To Me.txtQuestionChoices.Lines.Length - 1 Step 1
            If Not String.IsNullOrEmpty(Me.txtQuestionChoices.Lines(_count).Trim) Then
                Me.cbAnswer.Items.Add(Me.txtQuestionChoices.Lines(_count).Trim)
            End If
        Next
    End Sub
    Private Sub btnQuestionCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQuestionCancel.Click
        ManagerApplication.Singleton.Pages.Navigation.NavigateToPreviousPage()
    End Sub

#Region "ISettingPage"

    Public Property IsAuthorized() As Boolean Implements ISettingPage.IsAuthorized
        Get
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property

    Public Function IsSecurityPage() As Boolean Implements ISettingPage.IsSecurityPage

    End Function

#End Region

    Private Sub chkStretchText_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkStretchText.CheckedChanged
        ' The size fields can be edited only while stretch is checked.
        Me.numHorizontal.Enabled = Me.chkStretchText.Checked
        Me.numVertical.Enabled = Me.chkStretchText.Checked
    End Sub

    Private Function RichText(ByVal txtRichEx As RichTextBoxEx) As String
        ' The blank check uses the plain text because the RTF of an empty box still contains
        ' markup.
        If String.IsNullOrEmpty(txtRichEx.RTBText.Trim()) Then
            Return String.Empty
        Else
            Return txtRichEx.RTFText
        End If
    End Function
   
End Class
