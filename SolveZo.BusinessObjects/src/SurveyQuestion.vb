' A stateful record placing a question in a survey. QuestionOrder gives its position, and all
' three Long fields start at 0 because New Long is zero. ToString shows the record ID.
Imports System.Collections.Generic
Imports Alnovik.BusinessObjects
Public Class SurveyQuestion
    Inherits StatefulBusinessObject
    Public SurveyId As Long
    Public QuestionId As Long
    Public QuestionOrder As Long
    Public Sub New()
        SurveyId = New Long
        QuestionId = New Long
        QuestionOrder = New Long
    End Sub

    Public Overrides Function ToString() As String
        Return ID.Number.ToString()
    End Function

    Public Class List
        Inherits StatefulBusinessObjectList(Of SurveyQuestion)
        Public Sub New()
        End Sub
    End Class

End Class
