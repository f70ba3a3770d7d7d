''' <summary>
''' Asks the provider whether the prebooked badge for one visit occasion has been printed, passing
''' the whole session; Result is False until Execute assigns the answer.
''' </summary>
Public Class BsOccasionGetPrebookedBadgeIsPrinted
    Inherits Alnovik.BusinessServices.BusinessService

    Public Result As Boolean = False
    Private _visitOccasionID As Long = 0
    Public Sub New(ByVal visitOccasionID As Long)
        Me._visitOccasionID = visitOccasionID
    End Sub

    Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)
        Result = ServiceManager.CurrentProvider.VisitOccasion.GetPrebookedBadgeIsPrinted(session, Me._visitOccasionID)

    End Sub

End Class
