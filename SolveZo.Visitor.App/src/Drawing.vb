''' <summary>
''' Drawing and Curve are serializable data holders: a Drawing owns a list of Curve objects, and
''' each Curve carries its points, a duration, a pause, a colour and a pen width. The Serializable
''' attribute on both lets serializers that honour it persist a whole Drawing graph in one step. The
''' constructors create the lists empty, but the setters accept any value, including Nothing.
''' </summary>
<Serializable()> _
Public Class Drawing
    Private _curves As List(Of Curve)

    Public Sub New()
        ' Starting with an empty list lets callers add curves at once; the Curves setter can still
        ' replace it with another list or Nothing.
        _curves = New List(Of Curve)
    End Sub

    Public Property Curves() As List(Of Curve)
        Get
            Return _curves
        End Get
        Set(ByVal value As List(Of Curve))
            _curves = value
        End Set
    End Property
End Class

<Serializable()> _
Public Class Curve
    Private _coordinates As List(Of System.Drawing.Point)
    Private _duration As TimeSpan
    Private _pause As TimeSpan
    ''' <summary>
    ''' Backing field of the Color property.
    ''' </summary>
    Private col As System.Drawing.Color
    Private _width As Single

    Public Property Coordinates() As List(Of System.Drawing.Point)
        Get
            Return _coordinates
        End Get
        Set(ByVal value As List(Of System.Drawing.Point))
            _coordinates = value
        End Set
    End Property

    Public Property Duration() As TimeSpan
        Get
            Return _duration
        End Get
        Set(ByVal value As TimeSpan)
            _duration = value
        End Set
    End Property

    Public Property Pause() As TimeSpan
        Get
            Return _pause
        End Get
        Set(ByVal value As TimeSpan)
            _pause = value
        End Set
    End Property

    Public Property Width() As Single
        Get
            Return _width
        End Get
        Set(ByVal value As Single)
            _width = value
        End Set
    End Property

    Public Property Color() As System.Drawing.Color
        Get
            Return col
        End Get
        Set(ByVal value As System.Drawing.Color)
            col = value
        End Set
    End Property

    Public Sub New()
        _coordinates = New List(Of System.Drawing.Point)
        ' Only the pause is set explicitly here (zero ticks); duration, colour and width keep
        ' their type defaults.
        _pause = New TimeSpan(0L)
    End Sub

    Public Sub New(ByVal dur As TimeSpan, ByVal curvePause As TimeSpan, ByVal curveColor As System.Drawing.Color, ByVal curveWidth As Single)
        ' Chaining to the parameterless constructor creates the Coordinates list first; the pause
        ' it zeroed is then overwritten by curvePause.
        Me.New()
        _duration = dur
        _pause = curvePause
        col = curveColor
        _width = curveWidth
    End Sub
End Class
