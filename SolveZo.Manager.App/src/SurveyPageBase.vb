Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices
Imports SolveZo.Common

''' <summary>
''' A page that edits the fields of one survey and saves it (CreateSurveyUI, EditSurveyUI).
''' </summary>
Public MustInherit Class SurveyPageBase
    Inherits PageBase

    Protected ReadOnly hdrTop As New PageHeader With {.Dock = DockStyle.Top}
    Private ReadOnly grdFields As New FieldGrid With {.Dock = DockStyle.Fill}
    Private ReadOnly _buttons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .FlowDirection = FlowDirection.RightToLeft, .Height = 36}
    Private WithEvents btnCancel As New Button
    Private WithEvents btnSave As New Button

    Public Sub New()
        MyBase.New()
        _buttons.Controls.AddRange(New Control() {btnCancel, btnSave})
        Controls.Add(grdFields)
        Controls.Add(_buttons)
        Controls.Add(hdrTop)
        hdrTop.InfoImage = My.Resources.Resources.Survey_Icon_WEB
    End Sub

    ''' <summary>
    ''' The survey the page edits.
    ''' </summary>
    Protected MustOverride Function GetSurvey() As Survey

    Public Overrides Sub Activated()
        MyBase.Activated()
        grdFields.Bind(GetSurvey())
    End Sub

    Protected Overrides Sub LocalizePage(ByVal strings As ManagerStringTable)
        btnSave.Text = strings.ButtonSave
        btnCancel.Text = strings.ButtonCancel
    End Sub

    ''' <summary>
    ''' Saves the survey shown; False when a field can't be read or the name is empty.
    ''' </summary>
    Public Function SaveSurvey() As Boolean
        If Not grdFields.Apply() Then Return False
        Dim survey As Survey = DirectCast(grdFields.Target, Survey)
        If survey.Name.Trim = String.Empty Then Return False
        Dim svc As New BsSurveySave(survey)
        svc.Execute()
        Return True
    End Function

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSave.Click
        If SaveSurvey() Then ManagerApplication.Singleton.Pages.Navigation.NavigateToPreviousPage()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        ManagerApplication.Singleton.Pages.Navigation.NavigateToPreviousPage()
    End Sub

End Class
