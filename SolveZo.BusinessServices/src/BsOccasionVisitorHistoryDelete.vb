''' <summary>
''' Hands the service session to the provider's VisitorHistoryDelete operation; it takes no input
''' and has no result.
''' </summary>
Public Class BsOccasionVisitorHistoryDelete
    Inherits Alnovik.BusinessServices.BusinessService

    Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)
        ServiceManager.CurrentProvider.VisitOccasion.VisitorHistoryDelete(session)
    End Sub

End Class
