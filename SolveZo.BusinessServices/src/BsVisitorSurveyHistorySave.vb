' Business service that saves one or more visitor survey history entries through the current
' provider, inside the session's transaction. Both constructors end with a list, so ExecuteTask
' always iterates a list.
Imports Alnovik.BusinessServices
Imports System.Collections.Generic
Imports SolveZo.BusinessObjects
Imports Alnovik.ApplicationFramework


Public Class BsVisitorSurveyHistorySave
	Inherits BusinessService

#Region " Private Attributes "

	Private _visitorsurveyhistorylist As VisitorSurveyHistory.List

#End Region

#Region " Constructor "

	Public Sub New(ByVal visitorsurveyHistory As VisitorSurveyHistory)
		' Wraps the single entry in a new one-item list.
		_visitorsurveyhistorylist = New VisitorSurveyHistory.List()
		_visitorsurveyhistorylist.Add(visitorsurveyHistory)
	End Sub

	Public Sub New(ByVal visitorsurveyHistoryList As VisitorSurveyHistory.List)
		_visitorsurveyhistorylist = visitorsurveyHistoryList
	End Sub

#End Region

#Region " Public Properties "

	''' <summary>
	''' Returns the list held by the service, including the one built for a single entry.
	''' </summary>
	Public ReadOnly Property VisitorSurveyHistoryList() As VisitorSurveyHistory.List
		Get
			Return _visitorsurveyhistorylist
		End Get
	End Property

#End Region

#Region " Protected Overrides "

	Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)
		' Entries are saved in list order, each in the same transaction; an empty list saves
		' nothing.
		For Each visitorsurveyhistory As VisitorSurveyHistory In _visitorsurveyhistorylist
			ServiceManager.CurrentProvider.VisitorSurveyHistory.Save(session.Transaction, visitorsurveyhistory)
		Next
	End Sub

#End Region

End Class
