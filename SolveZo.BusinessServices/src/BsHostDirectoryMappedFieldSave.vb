' Saves directory-mapped fields for one or more hosts using a shared ADSetting; the single-host
' constructor wraps its host in a new list.
Imports SolveZo.BusinessObjects

Public Class BsHostDirectoryMappedFieldSave
  Inherits Alnovik.BusinessServices.BusinessService

  Private _hostList As Host.List
  Private _adSetting As ADSetting

  Public Sub New(ByVal host As Host, ByVal adSetting As ADSetting)
    Me._hostList = New Host.List
    Me._hostList.Add(host)
    Me._adSetting = adSetting
  End Sub

  Public Sub New(ByVal hostList As Host.List, ByVal adSetting As ADSetting)
    Me._hostList = hostList
    Me._adSetting = adSetting
  End Sub

  Public ReadOnly Property HostList() As Host.List
    Get
      Return Me._hostList
    End Get
  End Property

  Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)
    Dim host As Host = Nothing
    ' Each host is saved in turn inside one transaction; an exception stops the hosts after it.
    For Each host In Me._hostList
      ServiceManager.CurrentProvider.Host.DirectoryMappedFieldSave(session.Transaction, host, Me._adSetting)
    Next
  End Sub
End Class
