' Asks the provider whether a visitor, identified by name together with company name, is active.
' The answer is left in Result, which is False until ExecuteTask runs.
Imports Alnovik.BusinessServices
Imports SolveZo.BusinessObjects

Public Class BsVisitorCheckActive
    Inherits BusinessService
    Private _visitorName As String
    Private _visitorCompany As String
    Public Result As Boolean

    Public Sub New(ByVal visitorName As String, ByVal companyName As String)
        _visitorName = visitorName
        _visitorCompany = companyName
    End Sub

    Protected Overrides Sub ExecuteTask(ByVal session As ServiceSession)
        Result = ServiceManager.CurrentProvider.Visitor.IsVisitorActive(session, _visitorName, _visitorCompany)
    End Sub
End Class
