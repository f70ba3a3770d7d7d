Imports SolveZo.BusinessObjects
Imports Alnovik.BusinessServices


Partial Public Interface IQuestionServices

    ''' <summary>
    ''' Lookup by name yields a Question.List; [Get] takes a Long id and returns one Question.
    ''' </summary>
    Function Find(ByVal tran As IServiceTransaction, ByVal questionName As String) As Question.List
    Function [Get](ByVal tran As IServiceTransaction, ByVal questionId As Long) As Question
    Sub Save(ByVal tran As IServiceTransaction, ByVal question As Question)
    Function GetList(ByVal tran As IServiceTransaction) As Question.List

    ''' <summary>
    ''' Unlike the other members, Delete takes a ServiceSession instead of an IServiceTransaction.
    ''' </summary>
    Sub Delete(ByVal session As ServiceSession, ByVal question As Question)
End Interface
