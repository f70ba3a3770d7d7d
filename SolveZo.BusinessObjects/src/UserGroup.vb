' A stateful link between a user ID and a group ID, both starting at 0, with a typed list.
Imports System.Collections.Generic
Imports Alnovik.BusinessObjects
Public Class UserGroup : Inherits StatefulBusinessObject
    Public UserID As Long = 0
    Public GroupID As Long = 0
    Public Class List
        Inherits List(Of UserGroup)
        Public Sub New()
        End Sub
    End Class
End Class
