' Badge printing layout kept as XML-serializable settings. Fonts are stored as family, size and
' style through XmlSerializableFont, and the logo image is skipped by serialization.
' XmlSerializableFont builds a real Font from those fields on the first read of ActualFont.
Imports System.Xml.Serialization
Imports System.Drawing.Printing
Imports System.Drawing

Public Class VisitBadgePrintLayout

    Public XmlLabelFont As XmlSerializableFont = New XmlSerializableFont("Arial", 8, FontStyle.Italic)
    Public XmlValueFont As XmlSerializableFont = New XmlSerializableFont("Arial", 12, FontStyle.Bold)

    Public XmlParkingLabelFont As XmlSerializableFont = New XmlSerializableFont("Arial", 8, FontStyle.Italic)
    Public XmlParkingValueFont As XmlSerializableFont = New XmlSerializableFont("Arial", 12, FontStyle.Bold)

    Public IsTextCenter As Boolean = False

    Public printOrientation As Short = 1
    Public BadgePrintHeight As Double = 8.2
    Public BadgePrintWidth As Double = 5.3
    Public BadgeIsFlipped180 As Boolean = False
    Public TextLeftMargin As Integer = 6
    Public TextRightMargin As Integer = 6
    <XmlIgnore()>
    Public LogoImage As Image = Nothing
End Class

Public Class VisitBadgePrintLayoutDefault
    Inherits VisitBadgePrintLayout

End Class

Public Class XmlSerializableFont

    Public Family As String = "Arial"
    Public Style As System.Drawing.FontStyle = FontStyle.Bold
    Public Size As Single = 14

    Public Sub New()

    End Sub

    Public Sub New(ByVal fontFamily As String, ByVal fontSize As Single, Optional ByVal fontStyle As FontStyle = FontStyle.Regular)
        Family = fontFamily
        Style = fontStyle
        Size = fontSize
    End Sub

    ''' <summary>
    ''' Keeps the given Font as ActualFont, so a later CreateActualFont disposes that same object.
    ''' </summary>
    Public Sub New(ByVal f As Font)
        _actualFont = f
        Me.Family = f.FontFamily.Name
        Me.Style = f.Style
        Me.Size = f.Size
    End Sub

    Private _actualFont As Font
    ''' <summary>
    ''' Call CreateActualFont after changing Family, Size or Style; otherwise ActualFont keeps
    ''' returning the font built earlier.
    ''' </summary>
    Public ReadOnly Property ActualFont() As Font
        Get
            If _actualFont Is Nothing Then CreateActualFont()
            Return _actualFont
        End Get
    End Property

    ''' <summary>
    ''' Disposes the previous font before replacing it, so any holder of the old Font is left with a
    ''' disposed object.
    ''' </summary>
    Public Sub CreateActualFont()
        If _actualFont IsNot Nothing Then
            _actualFont.Dispose()
            _actualFont = Nothing
        End If
        _actualFont = New Font(Family, Size, Style)

    End Sub


End Class
