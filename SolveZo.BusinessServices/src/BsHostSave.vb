''' <summary>
''' Saves one host or a list of hosts, one provider Save call per host, in list order and in the
''' session's transaction.
''' </summary>
Public Class BsHostSave
  Inherits Alnovik.BusinessServices.BusinessService

  Public ReadOnly Property HostList As BusinessObjects.Host.List

  Public Sub New(ByVal host As BusinessObjects.Host)
    ' The single host goes into a new one-item list, so ExecuteTask handles single and batch saves
    ' the same way.
    Me._hostList = New BusinessObjects.Host.List
    Me.HostList.Add(host)

  End Sub

  Public Sub New(ByVal hostList As BusinessObjects.Host.List)
    Me.HostList = hostList

  End Sub


  Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)

    ' An empty list makes no provider calls.
    For Each category As SolveZo.BusinessObjects.Host In Me.HostList
      ServiceManager.CurrentProvider.Host.Save(session.Transaction, category)
    Next

  End Sub

End Class
