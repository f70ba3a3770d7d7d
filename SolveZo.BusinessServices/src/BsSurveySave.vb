''' <summary>
''' Saves one survey in the session transaction.
''' </summary>
Public Class BsSurveySave
    Inherits Alnovik.BusinessServices.BusinessService

    Private _survey As SolveZo.BusinessObjects.Survey

    Public Sub New(ByVal survey As SolveZo.BusinessObjects.Survey)
        _survey = survey
    End Sub

    Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)
        ServiceManager.CurrentProvider.Survey.Save(session.Transaction, _survey)
    End Sub

End Class
