' Shows one visitor's survey history in a list view. A business service fetches the history
' records for a visitor ID, and each record becomes a nested list view item that shows the survey
' name, question text and answer text and keeps the record itself. The fill runs inside the
' application's timely-operation bracket and a list view update batch, and the Finally block
' closes both even when an exception occurs.
Imports Alnovik.Common
Imports Alnovik.ApplicationFramework
Imports Alnovik.BusinessServices
Imports SolveZo.Common
Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices

Public Class VisitorSurveyHistoryControl

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
    End Sub

    Public Sub ShowVisitorSurveyHistoryList(ByVal VisitorId As Long)
        Try
            ManagerApplication.Singleton.BeginTimelyOperation(False)

            Me.colQuestion.Text = ManagerApplication.Singleton.Resources.Strings.SurveyListUI_tpQuestions
            Me.colAnswer.Text = ManagerApplication.Singleton.Resources.Strings.CreateSurveyQuestionUI_dgvAnswerColumn

            Dim bs As New BsVisitorSurveyHistoryList(VisitorId)
            bs.Execute()
            Dim historyList As List(Of SolveZo.BusinessObjects.VisitorSurveyHistory) = bs.Result
            Me.lvwVisitorSurveyHistory.BeginUpdate()
            ' Clearing the custom sorter stops it from re-sorting the list as each item is added.
            Me.lvwVisitorSurveyHistory.ListViewItemSorter = Nothing
            lvwVisitorSurveyHistory.Items.Clear()
            If historyList IsNot Nothing Then
                If historyList.Count > 0 Then
                    ' The caption takes the first record's survey name. With an empty or null
                    ' list, it keeps its previous text.
                    Me.Text = historyList.Item(0).SurveyName
                End If
                For Each _visitorsurveyhistory As SolveZo.BusinessObjects.VisitorSurveyHistory In historyList

                    Dim vh As New VisitorSurveyHistoryListViewItem(_visitorsurveyhistory)
                    Me.lvwVisitorSurveyHistory.Items.Add(vh)
                Next
            End If
            ManagerApplication.Singleton.MainForm.UpdatePageInfo()
        Finally
            Me.lvwVisitorSurveyHistory.EndUpdate()
            ManagerApplication.Singleton.EndTimelyOperation()
        End Try
    End Sub

    Public Class VisitorSurveyHistoryListViewItem
        Inherits ListViewItem

        ''' <summary>
        ''' Holds the source record so it can be read back from an item. The constructor replaces
        ''' the default instance.
        ''' </summary>
        Public visitorsurveyhistory As New VisitorSurveyHistory

        Public Sub New(ByVal _visitorsurveyhistory As VisitorSurveyHistory)
            Me.Text = _visitorsurveyhistory.SurveyName
            Me.SubItems.Add(_visitorsurveyhistory.QuestionText)
            Me.SubItems.Add(_visitorsurveyhistory.AnswerText)
            visitorsurveyhistory = _visitorsurveyhistory
        End Sub
    End Class

End Class
