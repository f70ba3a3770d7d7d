' Passes a day count and an hour count, unchanged, with the whole session to the provider's
' VisitOccasion.DeleteOlderPrebooked; no validation happens here and no result is kept.
Imports SolveZo.BusinessObjects
Public Class BsOccasionDeleteOlderPrebooked
  Inherits Alnovik.BusinessServices.BusinessService

  Private _olderPrebookedDays As Integer
  Private _olderPrebookedHours As Integer

  Public Sub New(ByVal olderPrebookedDays As Integer, ByVal olderPrebookedHours As Integer)
    Me._olderPrebookedDays = olderPrebookedDays
    Me._olderPrebookedHours = olderPrebookedHours
  End Sub

  Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)
    ServiceManager.CurrentProvider.VisitOccasion.DeleteOlderPrebooked(session, _olderPrebookedDays, _olderPrebookedHours)

  End Sub
End Class
