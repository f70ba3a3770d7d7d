' Gives a list of RequestCommand objects its own type, adding no members.
Imports System.Collections.Generic

Public Class RequestCommandList
    Inherits List(Of RequestCommand)
End Class
