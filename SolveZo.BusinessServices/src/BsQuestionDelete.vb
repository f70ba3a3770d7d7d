''' <summary>
''' Deletes one question.
''' </summary>
Public Class BsQuestionDelete
    Inherits Alnovik.BusinessServices.BusinessService

    Private _question As SolveZo.BusinessObjects.Question

    Public Sub New(ByVal question As SolveZo.BusinessObjects.Question)
        _question = question
    End Sub

    Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)
        ServiceManager.CurrentProvider.Question.Delete(session, _question)
    End Sub

End Class
