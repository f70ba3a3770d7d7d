''' <summary>
''' Display flags for the field named by UDFID; show-after-selection is on by default.
''' </summary>
Public Class UserDefinedListValueVisibility
    Public UDFID As String = String.Empty
    Public IsHideFromStart As Boolean = False
    Public IsShowAfterSelection As Boolean = True

End Class
