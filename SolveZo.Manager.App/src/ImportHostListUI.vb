Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices

''' <summary>
''' Imports hosts from a file: hosts already there (same name) are updated, the others added.
''' </summary>
Public Class ImportHostListUI
    Inherits ImportFileDialog

    Private ReadOnly _manager As New ImportHostListManager
    Private _hosts As Host.List

    Protected Overrides Function ReadFile(ByVal filePath As String) As Integer
        _hosts = _manager.ReadHostListFromFile(filePath, MethodType.Automatic)
        Return If(_hosts Is Nothing, 0, _hosts.Count)
    End Function

    Protected Overrides Sub SaveRead()
        Dim current As Host.List = ManagerApplication.Singleton.Lists.GetHostList(True, Nothing)
        Dim merged As Host.List = ImportHostListManager.MergeHostListName(_hosts, current)
        If merged Is Nothing OrElse merged.Count = 0 Then Return
        Dim svc As New BsHostSave(merged)
        svc.Execute()
        ManagerApplication.Singleton.Lists.GetHostList(True, Nothing)
    End Sub

    Protected Overrides Sub ShowFileFormatInfo()
        _manager.ShowFileFormatInfo()
    End Sub

End Class
