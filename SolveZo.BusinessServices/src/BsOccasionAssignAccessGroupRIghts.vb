''' <summary>
''' Forwards the vid string, access group ID and access group name, unchanged and with the whole
''' session, to the provider's AssignAccessGroupRightsToHost; no result is kept.
''' </summary>
Public Class BsOccasionAssignAccessGroupRIghts
    Inherits Alnovik.BusinessServices.BusinessService
    Private _vid As String
    Private _accessgroupid As Integer
    Private _accessgroupname As String

    Public Sub New(ByVal vid As String, ByVal accessgroupid As Integer, ByVal accessgroupname As String)
        _vid = vid
        _accessgroupid = accessgroupid
        _accessgroupname = accessgroupname

    End Sub

    Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)
        ServiceManager.CurrentProvider.VisitOccasion.AssignAccessGroupRightsToHost(session, _vid, _accessgroupid, _accessgroupname)
    End Sub
End Class
