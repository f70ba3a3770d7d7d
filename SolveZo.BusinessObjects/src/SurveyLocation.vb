' A stateful link record pairing a survey ID with a location ID; both fields start at 0, and
' ToString shows the record's own ID number.
Imports System.Collections.Generic
Imports Alnovik.BusinessObjects

Public Class SurveyLocation
    Inherits StatefulBusinessObject
    Public SurveyId As Long
    Public LocationId As Long
    Public Sub New()
        SurveyId = New Long
        LocationId = New Long
    End Sub

    Public Overrides Function ToString() As String
        Return ID.Number.ToString()
    End Function

    Public Class List
        Inherits StatefulBusinessObjectList(Of SurveyLocation)
        Public Sub New()
        End Sub
    End Class

End Class
