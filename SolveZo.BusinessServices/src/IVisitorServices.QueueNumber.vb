' Declares the query for the highest visitor queue number. Its loopendcountertime is ByRef, so the
' call can write a Date back into the caller's variable as well as read it.
Imports SolveZo.BusinessObjects
Imports Alnovik.BusinessServices

Partial Public Interface IVisitorServices
    Function GetMaxVisitorQueueNum(ByVal tran As IServiceTransaction, ByVal iscounterperday As Boolean, ByVal countertime As Date, ByVal isconuterloop As Boolean, ByVal conuterloopend As Integer, ByRef loopendcountertime As Date) As Long
End Interface
