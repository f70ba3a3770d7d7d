''' <summary>
''' Counts the visit occasions that match the options and stores the provider's answer in
''' ResultCount, which is 0 before execution.
''' </summary>
Public Class BsOccasionGetCount
  Inherits Alnovik.BusinessServices.BusinessService

  Public ResultCount As Long = 0
  Private _options As New IVisitOccasionServices.GetListOptions

#Region "Constructor"
  ''' <summary>
  ''' This constructor keeps the default options from the field initializer. Options returns that
  ''' same instance, so callers can adjust it before execution.
  ''' </summary>
  Public Sub New()
    MyBase.New()
  End Sub

  Public Sub New(
                 ByVal options As IVisitOccasionServices.GetListOptions)

    _options = options

  End Sub

#End Region

  Public ReadOnly Property Options As IVisitOccasionServices.GetListOptions
    Get
      Return _options
    End Get
  End Property

#Region "Execute"
  Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)

    Me.ResultCount = ServiceManager.CurrentProvider.VisitOccasion.GetCount(session, _options)

  End Sub
#End Region

End Class
