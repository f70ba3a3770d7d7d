' Reads which groups are linked to a location, as an AllowedGroupList, within the session's
' transaction. It reads back the links that BsGroupLocationSaveLocation writes, and Result is
' Nothing before execution.
Imports Alnovik.BusinessServices
Imports SolveZo.BusinessObjects

Public Class BsGroupLocationGetAllowedGroupList
    Inherits BusinessService

    Private _location As Location

    Public Result As AllowedGroupList

    Public Sub New(ByVal location As Location)
        _location = location
    End Sub

    Public ReadOnly Property Location() As Location
        Get
            Return _location
        End Get
    End Property

    Protected Overrides Sub ExecuteTask(ByVal session As ServiceSession)
        Result = ServiceManager.CurrentProvider.GroupLocation.GetAllowedGroupList(session.Transaction, _location)
    End Sub
End Class
