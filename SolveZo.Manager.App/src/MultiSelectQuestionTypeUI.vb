' Lets a user create or edit a multi-select survey question: a question name, question text, one
' choice per line, and a set of checked correct answers. Activated resets the page and, in edit
' mode, loads the stored question into the controls. As the choices text changes, the answer panel
' is rebuilt with one checkbox per non-blank line. Saving copies the controls into the shared
' question object and validates it. It stores the question and goes back only when every required
' field is filled.
Imports System.Windows.Forms
Imports SolveZo.BusinessObjects
Imports SolveZo.Common
Imports SolveZo.BusinessServices
Imports Alnovik.ApplicationFramework
Imports Alnovik.BusinessServices

Public Class MultiSelectQuestionTypeUI
    Inherits PageBase
    Implements PageManager.ISettingPage

    Public Shared Provider As New GenericSingletonPageProvider(Of MultiSelectQuestionTypeUI)

    'Private Variables
    Private question As New Question

    ' Constructor
    Public Sub New()
        ' Call the InitializeComponent method in order to
        ' initialize the component.
        Me.InitializeComponent()
    End Sub

    ''' <summary>
    ''' Runs each time the page is shown, so the previous question and all control contents are
    ''' discarded first.
    ''' </summary>
    Public Overrides Sub Activated()
        question = New Question
        ClearControls()

        '' By this we trying to get the focus to question name box
        '' Start
        txtQuestionName.Focus()
        '' End

        '' Set current selected question type
        '' Start
        cbQuestionTypes.SelectedIndex = 1

        '' In edit mode load the question from the database
        If SurveyListUI.SelectedMode = "Edit" Then
            ' Adopts the selected question so that a later save keeps its ID.
            question = SurveyListUI.selectedQuestion

            Dim service As New ServiceSession()
            ' Fetches a fresh copy by ID rather than trusting the list's copy; if nothing comes
            ' back, the cleared controls stay empty.
            Dim bsQuestionGet As New BsQuestionGet(question.ID.Number)
            service.ExecuteService(bsQuestionGet)
            Dim questionGet As Question = bsQuestionGet.Result


            If questionGet IsNot Nothing Then
                txtQuestionName.Text = questionGet.Name
                txtQuestionText.Text = questionGet.Text
                ' Must run before Choices is read below.
                questionGet.ParseChoiceXml()

                flpAnswer.Controls.Clear()


                Dim chks As CheckBox
                Dim choiceString As String

                For Each choiceString In questionGet.Choices
                    ' Each append raises TextChanged, which rebuilds the panel with labelled boxes
                    ' for every line so far. The unlabelled box added next is then disposed by the
                    ' following rebuild, except after the last choice.
                    txtQuestionChoices.Text += (choiceString + Environment.NewLine)
                    chks = New CheckBox
                    chks.AutoSize = True
                    flpAnswer.Controls.Add(chks)
                Next

                ' With three choices the panel ends as three labelled boxes plus one unlabelled
                ' box, and this drops that final box.
                flpAnswer.Controls.RemoveAt(flpAnswer.Controls.Count - 1)

                questionGet.ParseAnswerXml()
                ' Ticks the boxes whose label matches a stored answer exactly, because labels and
                ' answers are both trimmed choice text.
                For Each chk As CheckBox In flpAnswer.Controls
                    If questionGet.Answers.Contains(chk.Text) Then
                        chk.Checked = True
                    End If
                Next
            End If
        End If

        '' End

    End Sub

    ''' <summary>
    ''' The combo box order matters: index 1 must be the multi-select entry, because Activated
    ''' selects index 1.
    ''' </summary>
    Protected Overrides Sub LocalizePage(ByVal strings As ManagerStringTable)
        ' Get the strings data
        Dim data As ManagerStringTable = strings

        ' Form presentation
        hdrTopCreateSurvey.InfoHeaderText = data.MultiSelectQuestionTypeUI_hdrTopHeaderText
        hdrTopCreateSurvey.InfoText = data.MultiSelectQuestionTypeUI_hdrTopInfoText

        lblQuestionType.Text = data.MultiSelectQuestionTypeUI_lblQuestionType
        lblQuestionName.Text = data.MultiSelectQuestionTypeUI_lblQuestionName
        lblQuestionText.Text = data.MultiSelectQuestionTypeUI_lblQuestionText
        lblQuestionChoices.Text = data.MultiSelectQuestionTypeUI_lblQuestionChoices
        lblAnswer.Text = data.MultiSelectQuestionTypeUI_lblQuestionAnswer

        btnQuestionSave.Text = data.MultiSelectQuestionTypeUI_btnSave
        btnQuestionCancel.Text = data.MultiSelectQuestionTypeUI_btnCancel

        '' Add Question Type ComboBox
        cbQuestionTypes.Items.Clear()
        cbQuestionTypes.Items.Add(data.QuestiontypeUI_SingleOption)
        cbQuestionTypes.Items.Add(data.QuestiontypeUI_MultiOption)
        cbQuestionTypes.Items.Add(data.QuestiontypeUI_CommentOption)
        cbQuestionTypes.Items.Add(data.QuestiontypeUI_MultiscaleOption)
        '' End
    End Sub

    ''' <summary>
    ''' Errors are cleared too, so a reopened page shows no stale markers.
    ''' </summary>
    Private Sub ClearControls()
        txtQuestionName.Text = String.Empty
        txtQuestionText.Text = String.Empty
        txtQuestionChoices.Text = String.Empty
        flpAnswer.Controls.Clear()
        errorProvider.Clear()
    End Sub

    ''' <summary>
    ''' Disposing a control removes it from the panel, so the loop ends once the panel is empty.
    ''' </summary>
    Private Sub txtQuestionChoices_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtQuestionChoices.TextChanged
        While flpAnswer.Controls.Count > 0
            flpAnswer.Controls(0).Dispose()
        End While

        For i As Integer = 0 To (txtQuestionChoices.Lines.Length - 1)
            ' Blank or whitespace-only lines give no checkbox, so "A", "", " B " yields boxes "A"
            ' and "B".
            If (Not String.IsNullOrEmpty(txtQuestionChoices.Lines(i).Trim())) Then
                Dim chk As New CheckBox
                chk.AutoSize = True
                chk.Text = txtQuestionChoices.Lines(i).Trim()

                flpAnswer.Controls.Add(chk)
            End If
        Next
    End Sub

    ''' <summary>
    ''' The question is stored and the page left only if validation passes; otherwise the error
    ''' markers stay visible.
    ''' </summary>
    Private Sub btnQuestionSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQuestionSave.Click
        '' Set values to the question business object
        Dim question As Question = UpdateQuestion()

        '' Check whether the question has values for required fields
        Dim checkReuslt As Boolean = CheckSurveyValues(question)
        If checkReuslt Then
            Dim questionsave As New BsQuestionSave(question)
            questionsave.Execute()
            ManagerApplication.Singleton.Pages.Navigation.NavigateToPreviousPage()
        End If
    End Sub

    ''' <summary>
    ''' Tests all four fields without stopping early, so the user sees every problem at once.
    ''' </summary>
    Private Function CheckSurveyValues(ByVal question As Question) As Boolean
        Dim data As ManagerStringTable = ManagerApplication.Singleton.Resources.Strings
        errorProvider.Clear()

        Dim result As Boolean = True

        If String.IsNullOrEmpty(question.Name) Then
            errorProvider.SetError(txtQuestionName, data.Error_QuestionName)
            result = False
        End If

        If String.IsNullOrEmpty(question.Text) Then
            errorProvider.SetError(txtQuestionText, data.Error_QuestionText)
            result = False
        End If

        If question.Choices.Count = 0 Then
            errorProvider.SetError(txtQuestionChoices, data.Error_Choices)
            result = False
        End If

        If question.Answers.Count = 0 Then
            errorProvider.SetError(flpAnswer, data.Error_AnswerList)
            result = False
        End If

        Return result
    End Function

    ''' <summary>
    ''' Fresh lists on each call stop repeated save attempts from piling up duplicate choices and
    ''' answers.
    ''' </summary>
    Private Function UpdateQuestion() As Question
        question.Choices = New ArrayList
        question.Answers = New ArrayList

        ' Stores the displayed, localized text of the selected type.
        question.Type = cbQuestionTypes.SelectedItem.ToString
        question.Name = txtQuestionName.Text.Trim
        question.Text = txtQuestionText.Text.Trim
        question.Index = 1

        'CODE TO CREATE NEW QUESTION
        If (SurveyListUI.SelectedMode = "Create") Then
            ' Create mode saves the question as a new one, with ID 0.
            question.ID.Number = 0
        End If

        ' Uses the same trimming and blank-line rule as the TextChanged handler, so the choices
        ' line up with the checkboxes.
        For i As Integer = 0 To (txtQuestionChoices.Lines.Length - 1)
            If (Not String.IsNullOrEmpty(txtQuestionChoices.Lines(i).Trim())) Then
                question.Choices.Add(txtQuestionChoices.Lines(i).Trim)
            End If
        Next
        question.ChoiceXml = question.ToChoiceXml()

        '' Answer generation if checkbox is checked
        For Each control As CheckBox In flpAnswer.Controls
            ' Only ticked boxes become answers; their labels are the trimmed choice strings.
            If control.Checked Then
                question.Answers.Add(control.Text)
            End If
        Next
        question.AnswerXml = question.ToAnswerXml()

        Return question
    End Function

    ' Cancel creating and return to previous page
    Private Sub btnQuestionCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQuestionCancel.Click
        ' Leaves without calling UpdateQuestion, so nothing typed is stored.
        ManagerApplication.Singleton.Pages.Navigation.NavigateToPreviousPage()
    End Sub

    Public Property IsAuthorized() As Boolean Implements Alnovik.ApplicationFramework.PageManager.ISettingPage.IsAuthorized
        Get

        End Get
        Set(ByVal value As Boolean)

        End Set
    End Property

    Public Function IsSecurityPage() As Boolean Implements Alnovik.ApplicationFramework.PageManager.ISettingPage.IsSecurityPage

    End Function
End Class
