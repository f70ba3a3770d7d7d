''' <summary>
''' Wraps a Color for XML serialization: only the public ARGB integer is saved. ActualColor rebuilds
''' the Color from ARGB on first read when none was set, then keeps returning that cached Color.
''' </summary>
Public Class XmlSerializableColor
    Public ARGB As Integer = 0
    Sub New()
    End Sub
    Sub New(ByVal col As Drawing.Color)
        SetColor(col)
    End Sub

    Private _actualColor As Drawing.Color = Nothing
    Public Sub SetColor(ByVal col As Drawing.Color)
        _actualColor = col
        ARGB = _actualColor.ToArgb
    End Sub

    Public ReadOnly Property ActualColor() As Drawing.Color
        Get
            If _actualColor.IsEmpty Then _actualColor = Color.FromArgb(ARGB)
            Return _actualColor
        End Get
    End Property
End Class
