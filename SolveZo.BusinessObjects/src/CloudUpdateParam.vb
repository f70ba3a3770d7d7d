Imports Newtonsoft.Json

Public Class CloudUpdateParam

    ''' <summary>
    ''' Every version starts at 0. A table whose version is never set sends 0.
    ''' </summary>
    Public Sub New()
        LocationLastSyncRowVersion = 0
        UserLastSyncRowVersion = 0
        HostLastSyncRowVersion = 0
        VisitorLastSyncRowVersion = 0
        VisitOccasionLastSyncRowVersion = 0
        CloudMessageLastSyncRowVersion = 0
        GlobalSettingsLastSyncRowVersion = 0
        QuestionLastSyncRowVersion = 0
        SurveyLastSyncRowVersion = 0
        SurveyLocationLastSyncRowVersion = 0
        ' Note the plural Questions, unlike SurveyToQuestionList elsewhere. JSON names follow
        ' property names, so keep the spelling.
        SurveyToQuestionsLastSyncRowVersion = 0
        VisitorSurveyHistoryLastSyncRowVersion = 0
        APIurlLastSyncRowVersion = 0
    End Sub

    'the ID assigned to this cloud by the remote server
    'If missing, the server will ask for a new ID
    'If present, the server will check if it recognizes this ID and use it accordingly
    Public Property CloudID As String

    'these will come from the local DB
    Public Property LocationLastSyncRowVersion As Long

    Public Property UserLastSyncRowVersion As Long

    Public Property HostLastSyncRowVersion As Long

    Public Property VisitorLastSyncRowVersion As Long

    Public Property VisitOccasionLastSyncRowVersion As Long

    Public Property CloudMessageLastSyncRowVersion As Long

    ''' <summary>
    ''' GlobalSettings, CloudMessage and APIurl have versions here but no commit table. The Group
    ''' and User link tables have no version here.
    ''' </summary>
    Public Property GlobalSettingsLastSyncRowVersion As Long

    Public Property QuestionLastSyncRowVersion As Long

    Public Property SurveyLastSyncRowVersion As Long

    Public Property SurveyLocationLastSyncRowVersion As Long

    Public Property SurveyToQuestionsLastSyncRowVersion As Long

    Public Property VisitorSurveyHistoryLastSyncRowVersion As Long

    Public Property APIurlLastSyncRowVersion As Long

End Class
