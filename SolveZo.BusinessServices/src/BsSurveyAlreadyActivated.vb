' Business service that asks the current provider, inside the session's transaction, whether the
' given survey has already been activated, and stores the answer in Result.
Imports System.Security.Cryptography
Imports Alnovik.BusinessServices
Imports SolveZo.BusinessObjects

Public Class BsSurveyAlreadyActivated
    Inherits BusinessService

#Region " Private Fields "

    Private _survey As Survey

#End Region

#Region " Public Fields "

    ''' <summary>
    ''' Stays False until ExecuteTask has run.
    ''' </summary>
    Public Result As Boolean = False

#End Region

#Region " Public Constructor "

    Public Sub New(ByVal survey As Survey)
        _survey = survey
    End Sub

#End Region

#Region " Protected overrides"

    Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)

        Result = ServiceManager.CurrentProvider.Survey.AlreadyActiveted(session.Transaction, _survey)

    End Sub

#End Region

End Class
