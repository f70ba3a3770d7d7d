''' <summary>
''' Finds a group visit by name through the provider inside the session's transaction and leaves it
''' in Result. The constructor trims the name, so surrounding spaces don't affect the match, and a
''' Nothing name throws at construction; onlyVisible and options pass through unchanged.
''' </summary>
Public Class BsGroupNameFind
    Inherits Alnovik.BusinessServices.BusinessService

    Public Result As SolveZo.BusinessObjects.GroupVisit
    Private _groupname As String = String.Empty
    Private _onlyVisible As Boolean = True
    Private _options As IGroupVisitServices.GetSaveOptions = New IGroupVisitServices.GetSaveOptions()

    Public Sub New(ByVal groupName As String, ByVal onlyVisible As Boolean, ByVal options As IGroupVisitServices.GetSaveOptions)
      Me._groupname = groupName.Trim()
      Me._onlyVisible = onlyVisible
      Me._options = options
    End Sub

    Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)
      Me.Result = ServiceManager.CurrentProvider.GroupVisit.FindGroup(session.Transaction, Me._groupname, Me._onlyVisible, Me._options)
    End Sub

  End Class
