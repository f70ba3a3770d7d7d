''' <summary>
''' Loads visit occasions for a statistics list view through the provider's GetListViewStatistic,
''' with the given or default options, into Result.
''' </summary>
Public Class BsOccasionGetListViewStatistic
  Inherits Alnovik.BusinessServices.BusinessService

  Public Result As List(Of SolveZo.BusinessObjects.VisitOccasion)
  Private _options As New IVisitOccasionServices.GetListOptions

#Region "Constructor"

  Public Sub New()
    MyBase.New()

  End Sub

  Public Sub New(
                 options As IVisitOccasionServices.GetListOptions)

    _options = options

  End Sub

#End Region

  Public ReadOnly Property Options As IVisitOccasionServices.GetListOptions
    Get
      Return _options
    End Get
  End Property

  Public ReadOnly Property MaximumResultCountReached As Boolean
    Get
      ' This is the same cap check as in BsOccasionGetList. It returns False while Result is
      ' Nothing or while the shared MaxItemsToReturn is zero or less. Otherwise it returns True
      ' once the count reaches the cap, for example 200 items against a cap of 200.
      If Me.Result Is Nothing OrElse IVisitOccasionServices.GetListOptions.MaxItemsToReturn <= 0 Then
        Return False
      End If

      Return (Me.Result.Count >= IVisitOccasionServices.GetListOptions.MaxItemsToReturn)
    End Get
  End Property

#Region "Execute"
  Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)

    Me.Result = ServiceManager.CurrentProvider.VisitOccasion.GetListViewStatistic(session, _options)

  End Sub
#End Region

End Class
