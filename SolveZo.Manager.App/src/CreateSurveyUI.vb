Imports SolveZo.BusinessObjects

''' <summary>
''' Makes a new survey.
''' </summary>
Public Class CreateSurveyUI
    Inherits SurveyPageBase

    ''' <summary>
    ''' Page provider.
    ''' </summary>
    Public Shared Provider As New GenericSingletonPageProvider(Of CreateSurveyUI)

    Protected Overrides Function GetSurvey() As Survey
        Return New Survey With {.CreatedDate = New Alnovik.BusinessServices.NullableDate(Date.Now)}
    End Function

End Class
