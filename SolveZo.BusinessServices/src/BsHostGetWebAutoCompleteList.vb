' Fetches hosts for web autocomplete from the provider using the search text and the web prebook
' host filter, both passed as given, inside the session's transaction; the results go to Result.
Imports SolveZo.BusinessObjects

Public Class BsHostGetWebAutoCompleteList
  Inherits Alnovik.BusinessServices.BusinessService

  Public Result As Host.List
  Private _searchText As String
  Private _HostFilterAtWebPrebook As String

  Public Sub New(ByVal searchText As String, ByVal HostFilterAtWebPrebook As String)
    Me._searchText = searchText
    Me._HostFilterAtWebPrebook = HostFilterAtWebPrebook
  End Sub

  Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)
    Me.Result = ServiceManager.CurrentProvider.Host.GetWebAutoCompleteList(session.Transaction, Me._searchText, Me._HostFilterAtWebPrebook)
  End Sub
End Class
