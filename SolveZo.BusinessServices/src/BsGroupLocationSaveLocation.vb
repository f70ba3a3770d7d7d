' Rewrites the group links of one location from the location side. Existing links for the location
' are deleted, then one link is saved for each group in its AllowedGroupList.
Imports Alnovik.BusinessServices
Imports SolveZo.BusinessObjects

Public Class BsGroupLocationSaveLocation
    Inherits BusinessService

    Private _location As Location

    Public Sub New(ByVal location As Location)
        _location = location
    End Sub

    Public ReadOnly Property Location() As Location
        Get
            Return _location
        End Get
    End Property

    Protected Overrides Sub ExecuteTask(ByVal session As ServiceSession)
        ' Because the delete runs first, a group removed from the list loses its link, and an
        ' empty list leaves the location with no group links.
        ServiceManager.CurrentProvider.GroupLocation.DeleteByLocation(session.Transaction, _location)
        For Each group As Group In _location.AllowedGroupList
            ServiceManager.CurrentProvider.GroupLocation.Save(session.Transaction, group, _location)
        Next
    End Sub
End Class
