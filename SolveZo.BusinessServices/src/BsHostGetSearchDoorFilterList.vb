' Searches hosts with the given list options and door filter string through the provider inside
' the session's transaction, storing the matching Host.List in Result.
Imports SolveZo.BusinessObjects

Public Class BsHostGetSearchDoorFilterList
  Inherits Alnovik.BusinessServices.BusinessService

  Public Result As Host.List
  Private _options As IHostServices.GetListOptions = New IHostServices.GetListOptions
  Private _doorfilter As String = String.Empty

  Public Sub New(ByVal options As IHostServices.GetListOptions, ByVal doorfilter As String)
    Me._options = options
    Me._doorfilter = doorfilter
  End Sub

  ''' <summary>
  ''' Options and DoorFilter expose the inputs unchanged so callers can see what the search used;
  ''' Options returns the same object passed in.
  ''' </summary>
  Public ReadOnly Property Options() As IHostServices.GetListOptions
    Get
      Return Me._options
    End Get
  End Property

  Public ReadOnly Property DoorFilter() As String
    Get
      Return Me._doorfilter
    End Get
  End Property


  Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)
    Me.Result = ServiceManager.CurrentProvider.Host.GetSearchDoorFilterList(session.Transaction, Me._options, Me._doorfilter)

  End Sub

End Class
