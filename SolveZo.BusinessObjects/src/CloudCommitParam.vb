Public Class CloudCommitParam

    ''' <summary>
    ''' Every list starts as an empty DataTable, never Nothing, so a kind with no changes can be
    ''' sent or read without a null check.
    ''' </summary>
    Public Sub New()
        LocationList = New DataTable
        UserList = New DataTable
        HostList = New DataTable
        VisitorList = New DataTable
        VisitOccasionList = New DataTable
        GroupList = New DataTable
        GroupLocationList = New DataTable
        GroupRoleCommandList = New DataTable
        UserGroupList = New DataTable
        UserLocationList = New DataTable
        UserRoleCommandList = New DataTable
        QuestionList = New DataTable
        SurveyList = New DataTable
        SurveyLocationList = New DataTable
        SurveyToQuestionList = New DataTable
        VisitorSurveyHistoryList = New DataTable
    End Sub

    'the ID assigned to this cloud by the remote server
    'If missing, the server will ask for a new ID
    'If present, the server will check if it recognizes this ID and use it accordingly
    Public Property CloudID As String

    ''' <summary>
    ''' Each table carries rows of one kind. CloudCommitResponseParam has a List(Of CloudResult) of
    ''' the same name for each.
    ''' </summary>
    Public Property LocationList As DataTable
    Public Property UserList As DataTable
    Public Property HostList As DataTable
    Public Property VisitorList As DataTable
    Public Property VisitOccasionList As DataTable
    Public Property GroupList As DataTable
    Public Property GroupLocationList As DataTable
    Public Property GroupRoleCommandList As DataTable
    Public Property UserGroupList As DataTable
    Public Property UserLocationList As DataTable
    Public Property UserRoleCommandList As DataTable
    Public Property QuestionList As DataTable
    Public Property SurveyList As DataTable
    Public Property SurveyLocationList As DataTable
    Public Property SurveyToQuestionList As DataTable
    Public Property VisitorSurveyHistoryList As DataTable


    ''' <summary>
    ''' GlobalSettings is not created here and stays Nothing unless assigned.
    ''' </summary>
    Public Property GlobalSettings As SolveZoGlobalSettings
End Class
