''' <summary>
''' Plain string holders for HTTP synchronization data: a name-value parameter pair, a room-to-staff
''' access group entry, and a group name with its ID, all defaulting to empty strings.
''' </summary>
Public Class HTTPParameter
    Public Property ParameterName As String = String.Empty
    Public Property ParameterValue As String = String.Empty
End Class

Public Class HTTPRoomAccessGroupList
    Public Property RoomNameId As String = String.Empty
    Public Property AccessGroupStaff As String = String.Empty
    Public Property AccessGroupStaffId As String = String.Empty
End Class

Public Class HTTPGroupList
    Public Property GroupName As String = String.Empty
    Public Property GroupId As String = String.Empty
End Class
