' Panel that paints its own background according to PanelType: a BackColor fill, the scheme's
' main-panel colour, a diagonal side-panel gradient, or a vertical gradient from BackColor to
' GradientColor, followed by an optional border from VisualControlUtils.DrawBorder. All drawing
' runs through OnPaintBackground into DrawStuff, and the property setters invalidate the control
' so a change repaints it. CreateParams adds an extended window style bit. The nested
' DoubleBufferedPanel turns on double buffering.
Imports System.Drawing.Drawing2D
Imports Alnovik.BusinessServices

''' <summary>
''' Specialized panel, added gradient support
''' </summary>
Public Class VisualPanel
    Inherits Panel

#Region "DoubleBufferedPanel subclass"

    ''' <summary>
    ''' Note that when subclassing a DoubleBufferedPanel it will not detect the ResizeRedraw style or
    ''' the SupportsTransparbentBackColor style even if you set them in the base class.
    ''' If you need the subclass to use these, set them explicitly in the subclasses constructor
    ''' 	Me.SetStyle(ControlStyles.UserPaint, True)
    '''		Me.SetStyle(ControlStyles.ResizeRedraw, True)
    '''     Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
    ''' </summary>
    Public Class DoubleBufferedPanel
        Inherits VisualPanel

        Public Sub New()
            ' All styles are set again here in one call because, as the note above says, a
            ' subclass does not pick up the base class's style settings.
            SetStyle(ControlStyles.UserPaint Or ControlStyles.ResizeRedraw Or ControlStyles.SupportsTransparentBackColor Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer, True)
        End Sub

    End Class

#End Region

    ''' <summary>
    ''' DrawStuff handles only MainPanel, SidePanel, Solid, VerticalGradient, BackImage and
    ''' Transperent. Every other value falls through the Select and gets only the optional border,
    ''' with no fill of its own.
    ''' </summary>
    Public Enum PanelTypeEnum
        MainPanel
        SidePanel
        Solid
        VerticalGradient
        BackImage
        Transperent
        Background
        BottomMenu
        BottomPanel
        CanvasPanel
        CheckBoxOptions
        Dialog
        Footer
        FormBasePanel
        Full
        Gradient
        GroupBox2
        Gutter
        HeaderPanel
        Lowest
        Main
        NoGradient
        None
        Normal
        Options
        OptionsPanel
        panel
        panel_inactive
        panel_white
        Plain
        Small
        Stoic
        Streched
        Thin3D
        TitledPanel
        Transparent
        UltraLightBlue
        WithGradient
    End Enum

#Region "Variables"
    ''' <summary>
    ''' Defaults to Solid, so a new panel fills with BackColor.
    ''' </summary>
    Private _type As PanelTypeEnum = PanelTypeEnum.Solid
    Private _drawBorder As Boolean = True
    ''' <summary>
    ''' Used only as the end colour of the VerticalGradient fill.
    ''' </summary>
    Private _gradientCol As Color = Color.Empty
#End Region

#Region "Properties"

    Public Property GradientColor() As Color
        Get
            Return _gradientCol
        End Get
        Set(ByVal value As Color)
            ' Comparing first means setting the same colour again causes no repaint.
            If _gradientCol <> value Then
                _gradientCol = value
                Invalidate()
            End If
        End Set
    End Property

    Public Property DrawBorder() As Boolean
        Get
            Return _drawBorder
        End Get
        Set(ByVal value As Boolean)
            _drawBorder = value
            Invalidate()
        End Set
    End Property

    Public Property PanelType() As PanelTypeEnum
        Get
            Return _type
        End Get
        Set(ByVal value As PanelTypeEnum)
            If _type <> value Then
                _type = value
                ' BackColor is copied from the scheme only when the type actually changes to
                ' MainPanel, because the change check above guards this line.
                If _type = PanelTypeEnum.MainPanel Then BackColor = CommonApplication.Singleton.ColorScheme.MainPanelBackColor
                Invalidate()
            End If
        End Set
    End Property
#End Region

    Public Sub New()
        SetStyle(ControlStyles.UserPaint Or ControlStyles.ResizeRedraw Or ControlStyles.AllPaintingInWmPaint, True)
    End Sub

    Protected Overrides Sub OnPaintBackground(ByVal e As System.Windows.Forms.PaintEventArgs)
        ' The base background is painted first, and DrawStuff then paints over it. For BackImage,
        ' that base background is all that stays.
        MyBase.OnPaintBackground(e)
        DrawStuff(e)
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaint(e)
    End Sub

    Private Sub DrawStuff(ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim s As VisualColorScheme = CommonApplication.Singleton.ColorScheme
        ' Every fill covers the whole client area from the origin.
        Dim rec As New Rectangle(0, 0, Width, Height)

        Select Case _type
            Case PanelTypeEnum.BackImage

            Case PanelTypeEnum.MainPanel
                Dim br As New SolidBrush(s.MainPanelBackColor)
                e.Graphics.FillRectangle(br, rec)
                br.Dispose()

            Case PanelTypeEnum.SidePanel
                Using br As New LinearGradientBrush(rec, s.SidePanelTopLeftColor, s.SidePanelBottomRightColor, LinearGradientMode.ForwardDiagonal)
                    e.Graphics.FillRectangle(br, rec)
                End Using

            Case PanelTypeEnum.Solid
                Dim br As New SolidBrush(BackColor)
                e.Graphics.FillRectangle(br, rec)
                br.Dispose()

            Case PanelTypeEnum.VerticalGradient
                Dim br As New LinearGradientBrush(rec, BackColor, _gradientCol, LinearGradientMode.Vertical)
                e.Graphics.FillRectangle(br, rec)
                br.Dispose()

            ' Exits before the border step, so a Transperent panel never gets a border, even with
            ' DrawBorder True. The differently spelled Transparent value is not matched here and
            ' still gets the border.
            Case PanelTypeEnum.Transperent
                Exit Sub

        End Select

        If _drawBorder Then
            VisualControlUtils.DrawBorder(Width, Height, e.Graphics)
        End If

    End Sub

    Public Sub SetTransperent(ByVal val As Boolean)
        If val Then
        End If
    End Sub

    ''' <summary>
    ''' Takes the base parameters and ORs &amp;H20 into ExStyle, so the styles the base set are
    ''' kept.
    ''' </summary>
    Protected Overrides ReadOnly Property CreateParams() As System.Windows.Forms.CreateParams
        Get
            Dim cpr As CreateParams = MyBase.CreateParams
            cpr.ExStyle = cpr.ExStyle Or &H20
            Return cpr
        End Get

    End Property


End Class
