Imports SolveZo.BusinessObjects

''' <summary>
''' Edits the survey selected in the survey list.
''' </summary>
Public Class EditSurveyUI
    Inherits SurveyPageBase

    ''' <summary>
    ''' Page provider.
    ''' </summary>
    Public Shared Provider As New GenericSingletonPageProvider(Of EditSurveyUI)

    Protected Overrides Function GetSurvey() As Survey
        Return SurveyListUI.selectedSurvey
    End Function

End Class
