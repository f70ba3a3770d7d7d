' Records one survey answer given during a visit, with the survey name and question text; ToString
' shows the record's ID number, and a typed list holds several.
Imports Alnovik.BusinessServices

Public Class VisitorSurveyHistory : Inherits StatefulBusinessObject
    Public VisitOccasionId As Long = CLng(0)
    Public SurveyId As Long = CLng(0)
    Public AnswerText As String = String.Empty
    Public SurveyName As String = String.Empty
    Public QuestionText As String = String.Empty

    Public Overrides Function ToString() As String
        Return ID.Number.ToString
    End Function

    Public Class List : Inherits StatefulBusinessObjectList(Of VisitorSurveyHistory)
    End Class
End Class
