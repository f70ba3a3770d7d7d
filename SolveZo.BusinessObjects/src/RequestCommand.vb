''' <summary>
''' Holds one router request: its command type, command text and whether it is active, defaulting to
''' empty and inactive.
''' </summary>
Public Class RequestCommand
    Public Type As RequestCommandType
    Public Command As String = String.Empty
    Public IsActive As Boolean = False

    Public Sub New()
    End Sub

    Public Sub New(commandType As RequestCommandType, commandText As String, isActiveCommand As Boolean)
        Type = commandType
        Command = commandText
        IsActive = isActiveCommand
    End Sub
End Class
