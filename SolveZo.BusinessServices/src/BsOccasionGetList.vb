Imports SolveZo.BusinessObjects

''' <summary>
''' Loads the visit occasions that match the options, together with the user-defined field settings,
''' into Result. MaximumResultCountReached then reports whether the list reached the item cap shared
''' by all GetListOptions instances.
''' </summary>
Public Class BsOccasionGetList
  Inherits Alnovik.BusinessServices.BusinessService

  Public Result As List(Of SolveZo.BusinessObjects.VisitOccasion)
  Private _options As New IVisitOccasionServices.GetListOptions
  Private _udfSets As BusinessObjects.UserDefinedFieldSettings

#Region "Constructor"

  ''' <summary>
  ''' This constructor keeps the default options created by the field initializer.
  ''' </summary>
  Public Sub New(udfSets As UserDefinedFieldSettings)
    _udfSets = udfSets
  End Sub

  Public Sub New(udfSets As UserDefinedFieldSettings,
                 options As IVisitOccasionServices.GetListOptions)

    _udfSets = udfSets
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
      ' Before execution Result is Nothing, and a cap of zero or less always reports False.
      If Me.Result Is Nothing OrElse IVisitOccasionServices.GetListOptions.MaxItemsToReturn <= 0 Then
        Return False
      End If

      ' The cap is read from the shared MaxItemsToReturn, not from _options. With a cap of 500,
      ' 500 items give True and 499 give False.
      Return (Me.Result.Count >= IVisitOccasionServices.GetListOptions.MaxItemsToReturn)
    End Get
  End Property

#Region "Execute"
  Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)

    Me.Result = ServiceManager.CurrentProvider.VisitOccasion.GetList(_udfSets, session, _options)

  End Sub
#End Region


End Class
