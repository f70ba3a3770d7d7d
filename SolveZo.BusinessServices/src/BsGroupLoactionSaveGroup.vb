' Rewrites a group's location links. All existing links for the group are deleted, then one link
' is saved per entry in the group's AllowedLocationList.
Imports Alnovik.BusinessServices
Imports SolveZo.BusinessObjects

Public Class BsGroupLoactionSaveGroup
    Inherits BusinessService

    Private _group As Group

    Public Sub New(ByVal group As Group)
        _group = group
    End Sub

    Public ReadOnly Property Group() As Group
        Get
            Return _group
        End Get
    End Property

    Protected Overrides Sub ExecuteTask(ByVal session As ServiceSession)
        ' Deleting first means a location dropped from the list loses its link, and an empty list
        ' leaves the group with none.
        ServiceManager.CurrentProvider.GroupLocation.DeleteByGroup(session.Transaction, _group)
        For Each location As Location In _group.AllowedLocationList
            ServiceManager.CurrentProvider.GroupLocation.Save(session.Transaction, _group, location)
        Next
    End Sub
End Class
