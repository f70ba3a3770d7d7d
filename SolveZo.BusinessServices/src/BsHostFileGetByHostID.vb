' Loads host files for the options' HostID into Result.
Imports SolveZo.BusinessObjects

Public Class BsHostFileGetByHostID
  Inherits Alnovik.BusinessServices.BusinessService

  Public Result As List(Of HostFile) = New List(Of HostFile)
  Private _options As IHostFileServices.GetListOptions = New IHostFileServices.GetListOptions()

  Public Sub New(ByVal options As IHostFileServices.GetListOptions)
    Me._options = options
  End Sub

  Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)
    ' For a HostID of 0 or below, the provider is not called and Result stays the empty list
    ' created by its initializer.
    If Me._options.HostID > 0 Then Me.Result = ServiceManager.CurrentProvider.HostFile.GetList(session.Transaction, Me._options)
  End Sub
End Class
