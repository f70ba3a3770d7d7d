''' <summary>
''' Asks the provider for a Long for today's temporary visit occasion matching the host ID, prebook
''' date and meeting name, using the whole session; Result holds 0 until Execute runs.
''' </summary>
Public Class BsOccasionGetTodayTempVisitOccasion
  Inherits Alnovik.BusinessServices.BusinessService

  Public Result As Long = 0
  Private _hostID As Long = 0
  Private _prebookdate As Date
  Private _mettingname As String

  Public Sub New(ByVal hostID As Long, ByVal prebookdate As Date, ByVal mettingname As String)
    Me._hostID = hostID
    Me._prebookdate = prebookdate
    Me._mettingname = mettingname

  End Sub

  Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)
    Result = ServiceManager.CurrentProvider.VisitOccasion.GetTodayTempVisitOccasion(session, Me._hostID, Me._prebookdate, Me._mettingname)

  End Sub

End Class
