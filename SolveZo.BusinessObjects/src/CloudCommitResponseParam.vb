''' <summary>
''' Holds one List(Of CloudResult) for each of the sixteen DataTable properties of CloudCommitParam,
''' plus CloudMessageList. It also holds a Long GlobalSettingsSyncRowVersion in place of a settings
''' object. There is no constructor, so every list starts as Nothing until assigned, and callers
''' must check for that before iterating.
''' </summary>
Public Class CloudCommitResponseParam

    Public Property LocationList As List(Of CloudResult)
    Public Property UserList As List(Of CloudResult)
    Public Property HostList As List(Of CloudResult)
    Public Property VisitorList As List(Of CloudResult)
    Public Property VisitOccasionList As List(Of CloudResult)
    Public Property CloudMessageList As List(Of CloudResult)
    Public Property GroupList As List(Of CloudResult)
    Public Property GroupLocationList As List(Of CloudResult)
    Public Property GroupRoleCommandList As List(Of CloudResult)
    Public Property UserGroupList As List(Of CloudResult)
    Public Property UserLocationList As List(Of CloudResult)
    Public Property UserRoleCommandList As List(Of CloudResult)
    Public Property QuestionList As List(Of CloudResult)
    Public Property SurveyList As List(Of CloudResult)
    Public Property SurveyLocationList As List(Of CloudResult)
    Public Property SurveyToQuestionList As List(Of CloudResult)
    Public Property VisitorSurveyHistoryList As List(Of CloudResult)

    Public Property GlobalSettingsSyncRowVersion As Long


End Class
