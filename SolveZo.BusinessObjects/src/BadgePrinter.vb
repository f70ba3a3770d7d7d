''' <summary>
''' The printer choice of one badge template on one machine, kept in the local settings and
''' linked to the badge by BadgeId.
''' </summary>
Public Class BadgePrinter
    Public BadgeId As String = String.Empty
    Public UseBadgePrinting As Boolean = False
    Public BadgePrinterUseDefault As Boolean = False
    Public BadgePrinterSpecificID As String = String.Empty
    Public PrintAtRegistration As Boolean = False
End Class

Public Class BadgePrinterList
    Inherits List(Of BadgePrinter)
End Class
