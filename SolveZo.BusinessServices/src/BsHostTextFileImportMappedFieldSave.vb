' Saves text-file-import mapped fields for one or more hosts, each using the same
' ImportTextFileSetting.
Imports SolveZo.BusinessObjects

Public Class BsHostTextFileImportMappedFieldSave
  Inherits Alnovik.BusinessServices.BusinessService

  Private _hostList As Host.List
  Private _textFileSetting As ImportTextFileSetting

  ''' <summary>
  ''' Wraps the single host in a new list so that ExecuteTask has one path for both constructors.
  ''' </summary>
  Public Sub New(ByVal host As Host, ByVal textFileSetting As ImportTextFileSetting)
    Me._hostList = New Host.List
    Me._hostList.Add(host)
    Me._textFileSetting = textFileSetting
  End Sub

  Public Sub New(ByVal hostList As Host.List, ByVal textFileSetting As ImportTextFileSetting)
    Me._hostList = hostList
    Me._textFileSetting = textFileSetting
  End Sub

  Public ReadOnly Property HostList() As Host.List
    Get
      Return Me._hostList
    End Get
  End Property

  Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)
    Dim host As Host = Nothing
    ' Hosts are handled in list order within one transaction; an exception ends the loop and skips
    ' the rest.
    For Each host In Me._hostList
      ServiceManager.CurrentProvider.Host.TextFileImportMappedFieldSave(session.Transaction, host, Me._textFileSetting)
    Next
  End Sub
End Class
