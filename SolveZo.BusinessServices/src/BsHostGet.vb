''' <summary>
''' Fetches one host by its ID with the given list options through the session's transaction, and
''' leaves it in Result.
''' </summary>
Public Class BsHostGet
  Inherits Alnovik.BusinessServices.BusinessService

  Private _hostID As Long
  Public Result As SolveZo.BusinessObjects.Host
  ''' <summary>
  ''' The constructor always overwrites this default, so passing Nothing for options leaves Nothing
  ''' here.
  ''' </summary>
  Private _options As New IHostServices.GetListOptions

  Public Sub New(
                ByVal hostID As Long,
                   options As IHostServices.GetListOptions)

    _hostID = hostID
    _options = options

  End Sub

  Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)

    Me.Result = ServiceManager.CurrentProvider.Host.Get(session.Transaction, _hostID, _options)

  End Sub

End Class
