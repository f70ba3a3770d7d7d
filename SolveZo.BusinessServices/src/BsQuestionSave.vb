''' <summary>
''' Saves one question in the session transaction.
''' </summary>
Public Class BsQuestionSave
    Inherits Alnovik.BusinessServices.BusinessService

    Private _question As SolveZo.BusinessObjects.Question

    Public Sub New(ByVal question As SolveZo.BusinessObjects.Question)
        _question = question
    End Sub

    Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)
        ServiceManager.CurrentProvider.Question.Save(session.Transaction, _question)
    End Sub

End Class
