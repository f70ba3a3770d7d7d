' Gives a list of Router objects its own type, adding no members.
Imports System.Collections.Generic

Public Class RouterList
    Inherits List(Of Router)
End Class
