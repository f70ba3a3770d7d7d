' Hands the target host and the list of hosts to merge into it to the provider's Host.Merge inside
' the session's transaction; nothing is returned.
Imports SolveZo.BusinessObjects

Public Class BsHostMerge
  Inherits Alnovik.BusinessServices.BusinessService

  Private _mergeIntoHost As Host
  Private _mergedHostList As Host.List

  Public Sub New(ByVal mergeIntoHost As Host, ByVal mergedHostList As Host.List)
    Me._mergeIntoHost = mergeIntoHost
    Me._mergedHostList = mergedHostList
  End Sub

  Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)
    ServiceManager.CurrentProvider.Host.Merge(session.Transaction, Me._mergeIntoHost, Me._mergedHostList)

  End Sub
End Class
