Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices
Imports SolveZo.Common

''' <summary>
''' Creates or edits a question the visitor answers with a comment of their own.
''' </summary>
Public Class CommentQuestionTypeUI
    Inherits PageBase

    ''' <summary>
    ''' Page provider.
    ''' </summary>
    Public Shared Provider As New GenericSingletonPageProvider(Of CommentQuestionTypeUI)

    Private ReadOnly hdrTop As New PageHeader With {.Dock = DockStyle.Top}
    Private ReadOnly pnlFields As New TableLayoutPanel With {.Dock = DockStyle.Fill, .ColumnCount = 2, .Padding = New Padding(10)}
    Private ReadOnly lblQuestionName As New Label With {.AutoSize = True}
    Private ReadOnly txtQuestionName As New TextBox With {.Width = 300}
    Private ReadOnly lblQuestionText As New Label With {.AutoSize = True}
    Private ReadOnly txtQuestionText As New TextBox With {.Width = 400, .Height = 120, .Multiline = True}
    Private ReadOnly _buttons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .FlowDirection = FlowDirection.RightToLeft, .Height = 36}
    Private WithEvents btnQuestionCancel As New Button
    Private WithEvents btnQuestionSave As New Button
    Private _question As New Question

    Public Sub New()
        MyBase.New()
        pnlFields.Controls.AddRange(New Control() {lblQuestionName, txtQuestionName, lblQuestionText, txtQuestionText})
        _buttons.Controls.AddRange(New Control() {btnQuestionCancel, btnQuestionSave})
        Controls.Add(pnlFields)
        Controls.Add(_buttons)
        Controls.Add(hdrTop)
    End Sub

    Public Overrides Sub Activated()
        MyBase.Activated()
        _question = New Question
        txtQuestionName.Text = String.Empty
        txtQuestionText.Text = String.Empty
        If SurveyListUI.SelectedMode = "Edit" AndAlso SurveyListUI.selectedQuestion IsNot Nothing Then
            Dim svc As New BsQuestionGet(SurveyListUI.selectedQuestion.ID.Number)
            svc.Execute()
            If svc.Result IsNot Nothing Then
                _question = svc.Result
                txtQuestionName.Text = _question.Name
                txtQuestionText.Text = _question.Text
            End If
        End If
    End Sub

    Protected Overrides Sub LocalizePage(ByVal strings As ManagerStringTable)
        hdrTop.InfoHeaderText = strings.QuestiontypeUI_CommentOption
        lblQuestionName.Text = strings.SingleSelectQuestionTypeUI_lblQuestionName
        lblQuestionText.Text = strings.SingleSelectQuestionTypeUI_lblQuestionText
        btnQuestionSave.Text = strings.SingleSelectQuestionTypeUI_btnSave
        btnQuestionCancel.Text = strings.SingleSelectQuestionTypeUI_btnCancel
    End Sub

    ''' <summary>
    ''' Saves the question shown; False when its name or text is empty.
    ''' </summary>
    Public Function SaveQuestion() As Boolean
        If txtQuestionName.Text.Trim = String.Empty OrElse txtQuestionText.Text.Trim = String.Empty Then Return False
        _question.Name = txtQuestionName.Text.Trim
        _question.Text = txtQuestionText.Text.Trim
        _question.Type = ManagerApplication.Singleton.Resources.Strings.QuestiontypeUI_CommentOption
        _question.Index = 2
        If SurveyListUI.SelectedMode = "Create" Then _question.ID.Number = 0
        Dim svc As New BsQuestionSave(_question)
        svc.Execute()
        Return True
    End Function

    Private Sub btnQuestionSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnQuestionSave.Click
        If SaveQuestion() Then ManagerApplication.Singleton.Pages.Navigation.NavigateToPreviousPage()
    End Sub

    Private Sub btnQuestionCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnQuestionCancel.Click
        ManagerApplication.Singleton.Pages.Navigation.NavigateToPreviousPage()
    End Sub

End Class
