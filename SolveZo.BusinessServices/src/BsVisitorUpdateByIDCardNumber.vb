''' <summary>
''' Calls the current provider's UpdateByIDCardNumber with a visitor name, company name and ID card
''' number captured at construction.
''' </summary>
Public Class BsVisitorUpdateByIDCardNumber
    Inherits Alnovik.BusinessServices.BusinessService
#Region " Privat properties "
    Private _visitorName As String = String.Empty
    Private _companyName As String = String.Empty
    Private _idCardNumber As String = String.Empty
#End Region

    ''' <summary>
    ''' Arguments are stored untrimmed and unchecked.
    ''' </summary>
    Public Sub New(ByVal visitorName As String, ByVal companyName As String, ByVal idCardNumber As String)
        MyBase.New()
        _visitorName = visitorName
        _companyName = companyName
        _idCardNumber = idCardNumber

    End Sub
#Region " Service execution "
    Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)
        ' Runs on the session's transaction; no result is returned to the caller.
        ServiceManager.CurrentProvider.Visitor.UpdateByIDCardNumber(session.Transaction, _visitorName, _companyName, _idCardNumber)
    End Sub
#End Region
End Class
