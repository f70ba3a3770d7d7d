''' <summary>
''' Loads one group visit by its ID from the provider inside the session's transaction and stores it
''' in Result.
''' </summary>
Public Class BsGroupVisitGet
    Inherits Alnovik.BusinessServices.BusinessService

    Public Result As SolveZo.BusinessObjects.GroupVisit
    Private _ID As Long

    Public Sub New(ByVal groupVisitID As Long)
        Me._ID = groupVisitID
    End Sub

    Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)
        Me.Result = ServiceManager.CurrentProvider.GroupVisit.Get(session.Transaction, Me._ID)
    End Sub
End Class
