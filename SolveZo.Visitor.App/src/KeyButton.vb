''' <summary>
''' A key of the touch keyboard. It never takes the focus, so the key it sends goes to the field
''' being typed in. ActionText is the text the key sends or the action it names ("shift",
''' "backspace", "enter", ...).
''' </summary>
Public Class KeyButton
    Inherits Button

    Public Property ActionText As String

    Public Sub New()
        SetStyle(ControlStyles.Selectable, False)
        FlatStyle = FlatStyle.Flat
    End Sub

    Public Sub SetBackColor(ByVal color As Color)
        BackColor = color
    End Sub

    Public Sub SetTextColor(ByVal color As Color)
        ForeColor = color
    End Sub

    Public Sub SetBorderColor(ByVal color As Color)
        FlatAppearance.BorderColor = color
    End Sub

End Class
