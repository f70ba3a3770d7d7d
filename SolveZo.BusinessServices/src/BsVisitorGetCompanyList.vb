' Fetches company names from the provider's visitor services. Result starts as an empty list, not
' Nothing.
Imports Alnovik.BusinessServices
Public Class BsVisitorGetCompanyList
    Inherits BusinessService

    Public Result As New List(Of String)

    Public Sub New()
    End Sub

    Protected Overrides Sub ExecuteTask(ByVal session As ServiceSession)
        Result = ServiceManager.CurrentProvider.Visitor.GetCompanyList(session.Transaction)
    End Sub
End Class
