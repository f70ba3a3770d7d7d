' Business service that lists a visitor's survey history through the current provider, inside the
' session's transaction, and stores it in Result.
Imports Alnovik.BusinessServices
Imports SolveZo.BusinessObjects

Public Class BsVisitorSurveyHistoryList
	Inherits BusinessService

	Dim _visitorId As Long
	Public Result As VisitorSurveyHistory.List

	Public Sub New(ByVal visitorId As Long)
		_visitorId = visitorId
	End Sub

	Protected Overrides Sub ExecuteTask(ByVal session As ServiceSession)
		Result = ServiceManager.CurrentProvider.VisitorSurveyHistory.List(session.Transaction, _visitorId)
	End Sub

End Class
