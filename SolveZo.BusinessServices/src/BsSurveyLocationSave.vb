' Business service that saves one or more survey locations through the current provider, all
' inside the session's transaction. Both constructors end with a list, so ExecuteTask always
' iterates a list, whichever form the caller used.
Imports Alnovik.BusinessServices
Imports System.Collections.Generic
Imports SolveZo.BusinessObjects
Imports Alnovik.ApplicationFramework


Public Class BsSurveyLocationSave
	Inherits BusinessService

#Region " Private Attributes "

	Private _surveyLocationList As SurveyLocation.List

#End Region

#Region " Constructor "

	Public Sub New(ByVal surveyLocation As SurveyLocation)
		' Wraps the single location in a new one-item list.
		_surveyLocationList = New SurveyLocation.List()
		_surveyLocationList.Add(surveyLocation)
	End Sub

	Public Sub New(ByVal surveyLocationList As SurveyLocation.List)
		_surveyLocationList = surveyLocationList
	End Sub

#End Region

#Region " Public Properties "

       ''' <summary>
       ''' Returns the list held by the service, including the one built for a single location.
       ''' </summary>
       Public ReadOnly Property SurveyLocationList() As SurveyLocation.List
           Get
               Return _surveyLocationList
           End Get
       End Property

#End Region

#Region " Protected Overrides "

       Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)
           ' Locations are saved in list order; an empty list saves nothing.
           For Each surveyLocation As SurveyLocation In _surveyLocationList
               ServiceManager.CurrentProvider.SurveyLocation.Save(session.Transaction, surveyLocation)
           Next
       End Sub

#End Region

   End Class
