' Fetches a single host file through the provider's HostFile.GetByID, selected by the given list
' options, inside the session's transaction; the result lands in Result.
Imports SolveZo.BusinessObjects
Public Class BSHostFileGetByID
  Inherits Alnovik.BusinessServices.BusinessService

  Public Result As BusinessObjects.HostFile
  Private _options As IHostFileServices.GetListOptions = New IHostFileServices.GetListOptions()


  Public Sub New(ByVal options As IHostFileServices.GetListOptions)
    Me._options = options
  End Sub

  Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)
    Me.Result = ServiceManager.CurrentProvider.HostFile.GetByID(session.Transaction, Me._options)
  End Sub
End Class
