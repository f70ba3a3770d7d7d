''' <summary>
''' Passes the visit occasion given at construction, together with the executing session, to the
''' provider's SetRCOInfo operation; nothing is returned.
''' </summary>
Public Class BsOccasionSetRCODetails
    Inherits Alnovik.BusinessServices.BusinessService

    Private _vo As BusinessObjects.VisitOccasion

    Public Sub New(ByVal visitorOccassion As BusinessObjects.VisitOccasion)
        _vo = visitorOccassion
    End Sub

    Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)
        ServiceManager.CurrentProvider.VisitOccasion.SetRCOInfo(session, _vo)
    End Sub

End Class
