''' <summary>
''' Holds one survey question and answer text, with GUIDs for the visit occasion, survey and
''' question, a deletion flag and a row version.
''' </summary>
Public Class CloudVisitorSurveyHistoryUDT
    Public Property UniqueGUID As Guid
    Public Property questiontext As String
    Public Property answertext As String
    Public Property visitoccasionUniqueGUID As Guid
    Public Property surveyUniqueGUID As Guid
    Public Property questionUniqueGUID As Guid
    Public Property IsRowDeleted() As Boolean
    Public Property SyncRowVersion() As Long
End Class
