''' <summary>
''' Gets occasions for location history by building a BsOccasionGetList with no user-defined field
''' settings and the given options, then copying its Result.
''' </summary>
Public Class BsOccsasionGetLocationHistoryList
  Inherits Alnovik.BusinessServices.BusinessService

  Public Result As List(Of SolveZo.BusinessObjects.VisitOccasion)
  Private _options As New IVisitOccasionServices.GetListOptions

  Public Sub New(options As IVisitOccasionServices.GetListOptions)

    _options = options

  End Sub

  Public ReadOnly Property Options As IVisitOccasionServices.GetListOptions
    Get
      Return _options
    End Get
  End Property


  Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)
    Dim operation As New BsOccasionGetList(Nothing, _options)
    ' The nested service runs through its own Execute, not through the session passed to
    ' ExecuteTask.
    operation.Execute()
    Me.Result = operation.Result
  End Sub

End Class
