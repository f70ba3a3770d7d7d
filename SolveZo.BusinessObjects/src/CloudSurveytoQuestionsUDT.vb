''' <summary>
''' Links a question Guid to a survey Guid with a Long questionorder, a deletion flag and
''' SyncRowVersion.
''' </summary>
Public Class CloudSurveytoQuestionsUDT
    Public Property UniqueGUID As Guid
    Public Property questionorder As Long
    Public Property surveyUniqueGUID As Guid
    Public Property questionUniqueGUID As Guid

    Public Property IsRowDeleted As Boolean

    Public Property SyncRowVersion As Long

End Class
