' Contract for a visitor's survey history: listing the entries for one visitor ID and saving one
' entry.
Imports Alnovik.BusinessServices

Imports SolveZo.BusinessObjects

Public Interface IVisitorSurveyHistoryServices


    Function List(ByVal tran As IServiceTransaction, ByVal visitorId As Long) As VisitorSurveyHistory.List
    Sub Save(ByVal tran As IServiceTransaction, ByVal visitorsurveyhistory As VisitorSurveyHistory)

End Interface
