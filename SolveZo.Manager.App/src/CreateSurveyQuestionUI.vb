''' <summary>
''' Starts a new question: the user picks its type, and the page of that type opens.
''' </summary>
Public Class CreateSurveyQuestionUI
    Inherits PageBase

    ''' <summary>
    ''' Page provider.
    ''' </summary>
    Public Shared Provider As New GenericSingletonPageProvider(Of CreateSurveyQuestionUI)

    Public Overrides Sub Activated()
        MyBase.Activated()
        SurveyListUI.SelectedMode = "Create"
        Dim dlg As New QuestionTypeUI()
        If dlg.ShowDialog(ManagerApplication.Singleton.MainForm) Then
            DirectCast(SurveyListUI.Provider.GetPage(), SurveyListUI).ShowQuestionUI(QuestionTypeUI.QuestionIndex)
        End If
    End Sub

End Class
