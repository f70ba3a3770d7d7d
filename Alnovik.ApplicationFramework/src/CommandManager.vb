''' <summary>
''' Holds the commands of an application. Applications derive from it to add their own.
''' </summary>
Public Class CommandManager

    Private _standardCommands As New StandardCommands()

    Public ReadOnly Property StandardCommands() As StandardCommands
        Get
            Return _standardCommands
        End Get
    End Property

End Class
