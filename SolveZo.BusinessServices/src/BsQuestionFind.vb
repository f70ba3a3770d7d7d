''' <summary>
''' Finds the questions matching the given name into Result.
''' </summary>
Public Class BsQuestionFind
    Inherits Alnovik.BusinessServices.BusinessService

    Private _questionName As String

    Public Result As SolveZo.BusinessObjects.Question.List

    Public Sub New(ByVal questionName As String)
        _questionName = questionName
    End Sub

    Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)
        Me.Result = ServiceManager.CurrentProvider.Question.Find(session.Transaction, _questionName)
    End Sub

End Class
