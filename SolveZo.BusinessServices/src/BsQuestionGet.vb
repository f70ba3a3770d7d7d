''' <summary>
''' Reads one question by its ID into Result.
''' </summary>
Public Class BsQuestionGet
    Inherits Alnovik.BusinessServices.BusinessService

    Private _questionId As Long

    Public Result As SolveZo.BusinessObjects.Question

    Public Sub New(ByVal questionId As Long)
        _questionId = questionId
    End Sub

    Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)
        Me.Result = ServiceManager.CurrentProvider.Question.Get(session.Transaction, _questionId)
    End Sub

End Class
