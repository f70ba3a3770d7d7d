' Gives a dictionary of RouterConnectionInfo keyed by string its own type, adding no members.
Imports System.Collections.Generic

Public Class RouterConnectionDictionary
    Inherits Dictionary(Of String, RouterConnectionInfo)
End Class
