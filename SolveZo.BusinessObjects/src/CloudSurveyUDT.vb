''' <summary>
''' Carries one survey record keyed by UniqueGUID: name, status, creation date, customer intro,
''' feedback, failure and badge texts, a failure action code and Integer colors. It also holds
''' close-by-button or close-by-time settings with closetime, button color choices, a file path with
''' a run-before-start flag, and a language id. Yes/no settings are Int16 numbers, alongside
''' IsRowDeleted and SyncRowVersion.
''' </summary>
Public Class CloudSurveyUDT
    Public Property UniqueGUID As Guid
    Public Property surveyname As String
    Public Property surveystatus As String
    Public Property surveycreateddate As Date
    Public Property customerintrotext As String
    Public Property customerfeedbacktext As String
    Public Property customerfailuretext As String
    Public Property surveyfailureaction As Integer
    Public Property customerfailurebadgetext As String
    Public Property backgroundcolor As Integer
    Public Property isclosebybutton As Int16
    Public Property isclosebytime As Int16
    Public Property closetime As Integer
    Public Property isbuttoncolorwhite As Int16
    Public Property isbuttoncolorblack As Int16
    Public Property customercorrectbadgetext As String
    Public Property bordercolor As Integer
    Public Property isrunpowerpointbeforesurveystart As Int16
    Public Property powerpointfilepath As String
    Public Property languageid As String

    Public Property IsRowDeleted As Boolean
    Public Property SyncRowVersion As Long

End Class
