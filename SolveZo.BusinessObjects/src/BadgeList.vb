' Typed list of badge templates that BadgeHandler scans in order.
Imports System.Collections.Generic


Public Class BadgeList
    Inherits List(Of Badge)
End Class
