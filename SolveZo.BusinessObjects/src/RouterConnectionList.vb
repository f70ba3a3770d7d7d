' Gives a list of RouterConnectionInfo its own type, adding no members.
Imports System.Collections.Generic

Public Class RouterConnectionList
    Inherits List(Of RouterConnectionInfo)
End Class
