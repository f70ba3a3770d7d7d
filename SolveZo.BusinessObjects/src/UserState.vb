Public Class UserState
    Public Enum UserState
        Active = 0
        Inactive = 1
    End Enum

    ''' <summary>
    ''' These constants carry the same values as the UserState enum members, as Integer and as String.
    ''' </summary>
    Public Const STATE_INT_ACTIVE As Integer = 0
    Public Const STATE_INT_UNACTIVE As Integer = 1

    Public Const STATE_STR_ACTIVE As String = "0"
    Public Const STATE_STR_UNACTIVE As String = "1"
End Class
