''' <summary>
''' Holds a GDPR document text with its language ID, plus a typed list type for several of them.
''' </summary>
Public Class GDPRDocument
    Public LanguageID As String = String.Empty
    Public GDPRDocumentText As String = String.Empty
    Public Class List
        Inherits List(Of GDPRDocument)
        Sub New()
        End Sub
    End Class

End Class
