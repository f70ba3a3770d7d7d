''' <summary>
''' Bundles record lists, one per entity type such as locations, users, hosts, visitors, messages,
''' questions, surveys and their link tables, together with global settings. Every list property
''' starts as an empty List when the object is built, so callers can add or loop without a Nothing
''' check unless a list is replaced. GlobalSettings has no initializer and stays Nothing until
''' assigned.
''' </summary>
Public Class CloudUpdateResponseParam
    Public Property LocationList As List(Of CloudLocationUDT) = New List(Of CloudLocationUDT)()
    Public Property UserList As List(Of CloudUserUDT) = New List(Of CloudUserUDT)()
    Public Property HostList As List(Of CloudHostUDT) = New List(Of CloudHostUDT)()
    Public Property VisitorList As List(Of CloudVisitorUDT) = New List(Of CloudVisitorUDT)()
    Public Property VisitOccasionList As List(Of CloudVisitOccasionUDT) = New List(Of CloudVisitOccasionUDT)()
    Public Property CloudMessageList As List(Of CloudMessageUDT) = New List(Of CloudMessageUDT)()
    Public Property QuestionList As List(Of CloudQuestionUDT) = New List(Of CloudQuestionUDT)()
    Public Property SurveyList As List(Of CloudSurveyUDT) = New List(Of CloudSurveyUDT)()
    Public Property SurveyLocationList As List(Of CloudSurveyLocationUDT) = New List(Of CloudSurveyLocationUDT)()
    Public Property SurveyToQuestionsList As List(Of CloudSurveytoQuestionsUDT) = New List(Of CloudSurveytoQuestionsUDT)()
    Public Property VisitorSurveyHistoryList As List(Of CloudVisitorSurveyHistoryUDT) = New List(Of CloudVisitorSurveyHistoryUDT)()
    Public Property APIurlList As List(Of CloudAPIurlCompanyUDT) = New List(Of CloudAPIurlCompanyUDT)()
    Public Property GlobalSettings As SolveZoGlobalSettings
End Class
