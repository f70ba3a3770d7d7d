''' <summary>
''' One access group (room right) of the access-control system, as imported from its web API.
''' </summary>
Public Class AccessGroupRightsList
    Public Id As Integer = 0
    Public Name As String = String.Empty
End Class
