' Gets visit status counts for the given options from the provider, passing the whole session, and
' stores them in Result; the constructor replaces the default options object.
Imports SolveZo.BusinessObjects

Public Class BsOccasionGetVisitStatusCount
  Inherits Alnovik.BusinessServices.BusinessService

  Public Result As VisitStatusCounts
  Private _options As IVisitOccasionServices.GetVisitStatusCountOptions = New IVisitOccasionServices.GetVisitStatusCountOptions

  Public Sub New(ByVal options As IVisitOccasionServices.GetVisitStatusCountOptions)
    Me._options = options
  End Sub

  Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)
    Me.Result = ServiceManager.CurrentProvider.VisitOccasion.GetVisitStatusCount(session, Me._options)
  End Sub
End Class
