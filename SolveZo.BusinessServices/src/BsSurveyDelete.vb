''' <summary>
''' Deletes one survey.
''' </summary>
Public Class BsSurveyDelete
    Inherits Alnovik.BusinessServices.BusinessService

    Private _survey As SolveZo.BusinessObjects.Survey

    Public Sub New(ByVal survey As SolveZo.BusinessObjects.Survey)
        _survey = survey
    End Sub

    Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)
        ServiceManager.CurrentProvider.Survey.Delete(session, _survey)
    End Sub

End Class
