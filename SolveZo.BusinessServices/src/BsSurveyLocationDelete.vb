' Business service that deletes a single survey location through the current provider when it is
' executed.
Imports Alnovik.BusinessServices
Imports SolveZo.BusinessObjects
Imports Alnovik.ApplicationFramework


Public Class BsSurveyLocationDelete
	Inherits BusinessService

#Region " Private Attributes "

       Dim _surveyLocation As SurveyLocation

#End Region

#Region " Constructor "

       Public Sub New(ByVal surveyLocation As SurveyLocation)
           _surveyLocation = surveyLocation
	End Sub

#End Region

#Region " Protected Overrides "

	Protected Overrides Sub ExecuteTask(ByVal session As ServiceSession)
           ' Hands the provider the whole session rather than only its transaction.
           ServiceManager.CurrentProvider.SurveyLocation.Delete(session, _surveyLocation)
	End Sub

#End Region

End Class
