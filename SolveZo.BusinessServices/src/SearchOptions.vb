Public Class SearchOptions
    ' Property that may be set by client
    Public Key As String = String.Empty
    Public Active As ActiveState = ActiveState.All

    ''' <summary>
    ''' The numeric values are fixed. All is -1, so it never coincides with Active (1) or
    ''' Inactive (0).
    ''' </summary>
    Public Enum ActiveState As Integer
        All = -1
        Active = 1
        Inactive = 0
    End Enum


End Class
