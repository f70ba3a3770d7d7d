''' <summary>
''' Checks through the current provider whether a visitor ID number exists for a given visitor name
''' and company, returning the answer in Result.
''' </summary>
Public Class BsVisitorIDNumberIsExist
    Inherits Alnovik.BusinessServices.BusinessService

#Region " Privat properties "
    Private _visitorName As String
    Private _visitorCompany As String
    Private _visitorIDNumber As String
#End Region

#Region " Public properties "
    Public Result As Boolean

#End Region

#Region " Constructors "
    Public Sub New(ByVal visitorName As String, ByVal companyName As String, ByVal visitorIDNumber As String)
        MyBase.New()
        _visitorName = visitorName
        _visitorCompany = companyName
        ' Values are stored untrimmed, unlike in BsVisitorFind.
        _visitorIDNumber = visitorIDNumber
    End Sub
#End Region

#Region " Service execution "
    Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)
        ' Receives the whole session rather than session.Transaction.
        Result = ServiceManager.CurrentProvider.Visitor.IsVisitorIDNumberIsExist(session, _visitorName, _visitorCompany, _visitorIDNumber)
    End Sub
#End Region

End Class
