''' <summary>
''' Pairs a survey Guid with a location Guid, plus a deletion flag and SyncRowVersion.
''' </summary>
Public Class CloudSurveyLocationUDT
    Public Property UniqueGUID As Guid
    Public Property surveyUniqueGUID As Guid
    Public Property locationUniqueGUID As Guid

    Public Property IsRowDeleted As Boolean

    Public Property SyncRowVersion As Long

End Class
