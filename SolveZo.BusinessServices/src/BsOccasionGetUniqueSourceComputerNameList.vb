''' <summary>
''' Returns the list of unique occasions sources computer name.
''' </summary>
Public Class BsOccasionGetUniqueSourceComputerNameList
  Inherits Alnovik.BusinessServices.BusinessService

  Private _source As IVisitOccasionServices.SourceType
  Public Result As List(Of String)

  Public Sub New(
  source As IVisitOccasionServices.SourceType)
    _source = source
  End Sub

  Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)
    ' The source type chosen at construction is passed to the provider along with the whole
    ' session. Result stays Nothing until execution.
    Me.Result = ServiceManager.CurrentProvider.VisitOccasion.GetUniqueSourceComputerNameList(session, _source)
  End Sub
End Class
