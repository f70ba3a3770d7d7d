' Saves the RCOImportMappedFieldSave fields for one or more hosts; the single-host constructor
' wraps its host in a new list.
Imports SolveZo.BusinessObjects

Public Class BsHostRcoImportMappedFieldSave
  Inherits Alnovik.BusinessServices.BusinessService

  Private _hostList As Host.List


  Public Sub New(ByVal host As Host)
    Me._hostList = New Host.List
    Me._hostList.Add(host)
  End Sub

  Public Sub New(ByVal hostList As Host.List)
    Me._hostList = hostList
  End Sub

  Public ReadOnly Property HostList() As Host.List
    Get
      Return Me._hostList
    End Get
  End Property

  Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)
    Dim host As Host = Nothing
    ' Hosts are saved one at a time in list order inside one transaction; an exception stops the
    ' hosts after it.
    For Each host In Me._hostList
      ServiceManager.CurrentProvider.Host.RCOImportMappedFieldSave(session.Transaction, host)
    Next
  End Sub
End Class
