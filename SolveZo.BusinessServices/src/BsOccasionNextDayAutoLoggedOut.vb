''' <summary>
''' Runs the provider's NextDayAutoLoggedOut operation with the executing session; it takes no
''' inputs and has no result.
''' </summary>
Public Class BsOccasionNextDayAutoLoggedOut
    Inherits Alnovik.BusinessServices.BusinessService

    Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)
        ServiceManager.CurrentProvider.VisitOccasion.NextDayAutoLoggedOut(session)
    End Sub
End Class
