' Shows the kiosk website in an embedded browser that fills most of the primary screen, with a
' back button overlaid near the centre. The host calls InitUI to size and style the controls, then
' ShowMe to make the panel visible and load WebSiteKioskAddress. Clicking the back button clears
' the page, hides the panel and raises ShowStartPage so the owner can return to its start screen.
' The Paint handler draws a translucent rounded background through GetPath.
Imports SolveZo.BusinessObjects
Imports SolveZo.Common

Public Class WebBrowserUI

    ''' <summary>
    ''' Raised only after the panel has hidden itself, so a listener can show the start page without
    ''' this panel covering it.
    ''' </summary>
    Public Event ShowStartPage()
    Private _localSettings As SolveZoLocalSettings
    Private _locationVisitorScreenSettings As LocationVisitorScreenSettings

    Private _isFromStartPage As Boolean = False
    Private _lastKeyStroke As DateTime = DateTime.Now
    Private _initilize As Boolean = True
    Public Sub New(ByVal localSettings As SolveZoLocalSettings,
                   ByVal locationVisitorScreenSettings As LocationVisitorScreenSettings,
                   ByVal clearscreentime As Long)


        InitializeComponent()

        _localSettings = localSettings

        _locationVisitorScreenSettings = locationVisitorScreenSettings
        ' The back button is wired here by AddHandler rather than by a Handles clause, so each
        ' click runs pbNavigateBack_Click.
        AddHandler btnNavigateBack.Click, AddressOf pbNavigateBack_Click


    End Sub

    ''' <summary>
    ''' Sizes come from the primary screen. For example, on 1920x1080 with Large the panel is
    ''' 1900x1015 and the browser 1860x975; otherwise the panel is 1900x1030 and the browser
    ''' 1860x990. The browser is always 40 pixels smaller each way, which leaves a 20-pixel margin
    ''' once it is centred.
    ''' </summary>
    Public Sub InitUI()
        Dim width As Integer
        Dim height As Integer
        width = Screen.PrimaryScreen.Bounds.Width
        height = Screen.PrimaryScreen.Bounds.Height


        Select Case _localSettings.ControlSizeAtKiosk
            Case SolveZoLocalSettings.ControlSize.Large
                Me.Height = CInt((height - 65))
                Me.Width = CInt((width - 20))
                WebBrowser2.Height = CInt((Me.Height - 40))
                WebBrowser2.Width = CInt((Me.Width - 40))
            Case Else
                Me.Height = CInt((height - 50))
                Me.Width = CInt((width - 20))
                WebBrowser2.Height = CInt((Me.Height - 40))
                WebBrowser2.Width = CInt((Me.Width - 40))

        End Select

        ' Centring uses ClientSize, so it must run after the sizes above are set. The button is
        ' raised 10 pixels and brought to front so it stays visible over the browser.
        Helper.CenterInForm(Me, Me.ClientSize)

        Helper.CenterInForm(WebBrowser2, Me.ClientSize)
        Helper.CenterInFormHorizontal(btnNavigateBack, Me.ClientSize)
        btnNavigateBack.Top -= 10
        btnNavigateBack.Font = New Font(_locationVisitorScreenSettings.Font_Name,
                                        _locationVisitorScreenSettings.FontSize)
        btnNavigateBack.BringToFront()
        ' Each colour is applied only when the setting is not Color.Empty; otherwise the
        ' designer's colour stays.
        If _locationVisitorScreenSettings.ForeColor.ActualColor <> Color.Empty Then
            btnNavigateBack.ForeColor = _locationVisitorScreenSettings.ForeColor.ActualColor
        End If
        If _locationVisitorScreenSettings.ButtonColor.ActualColor <> Color.Empty Then
            btnNavigateBack.BackColor = _locationVisitorScreenSettings.ButtonColor.ActualColor
        End If
        If _locationVisitorScreenSettings.ButtonBorderColor.ActualColor <> Color.Empty Then
            btnNavigateBack.ExtraBorderColor = _locationVisitorScreenSettings.ButtonBorderColor.ActualColor
        End If
    End Sub
    ''' <summary>
    ''' The panel is shown before the page loads. The one-second sleep blocks the UI thread. The
    ''' address must be absolute, or the Uri constructor throws.
    ''' </summary>
    Public Sub ShowMe(ByVal isFromStartPage As Boolean)
        Me.Cursor = Cursors.WaitCursor
        _isFromStartPage = isFromStartPage
        _initilize = True
        Me.Visible = True

        System.Threading.Thread.Sleep(1000)

        WebBrowser2.Url = New Uri(_localSettings.WebSiteKioskAddress, System.UriKind.Absolute)


        Me.BringToFront()
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub pbNavigateBack_Click(ByVal sender As System.Object, ByVal e As EventArgs)
        WebBrowser2.Url = Nothing
        NavigateBack()
    End Sub
    Private Sub NavigateBack()
        Me.Visible = False
        RaiseEvent ShowStartPage()
    End Sub

    ''' <summary>
    ''' Fills the client area inset by one pixel on every side. Alpha 125 of 255 makes the
    ''' configured back colour roughly half transparent. The colour is read as a packed ARGB
    ''' integer, and its alpha is then replaced.
    ''' </summary>
    Private Sub WebBrowsertUI_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        Dim radius As Integer = 20
        Dim alpha As Integer = 125
        Dim fillColor As Color = Color.FromArgb(_localSettings.WebSiteKioskPageBackColor)
        Dim rc As Rectangle = Me.ClientRectangle
        rc.X += 1
        rc.Y += 1
        rc.Width -= 2
        rc.Height -= 2
        Using path As System.Drawing.Drawing2D.GraphicsPath = GetPath(rc, radius)
            Using brush As Brush = New SolidBrush(Color.FromArgb(alpha, fillColor))
                e.Graphics.FillPath(brush, path)
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' The radius is doubled because AddArc takes a bounding square, so 20 becomes a 40-pixel
    ''' corner square. That size is capped at the height and the width. Four quarter arcs run
    ''' clockwise from the top-left corner (180, 270, 0 and 90 degrees), and CloseFigure adds the
    ''' straight edges between them. A radius of zero or less gives a plain rectangle. The caller
    ''' disposes the returned path.
    ''' </summary>
    Protected Function GetPath(ByVal rc As Rectangle, ByVal r As Integer) As System.Drawing.Drawing2D.GraphicsPath
        Dim x As Integer = rc.X
        Dim y As Integer = rc.Y
        Dim w As Integer = rc.Width
        Dim h As Integer = rc.Height

        r <<= 1
        Dim path As New System.Drawing.Drawing2D.GraphicsPath()
        If r > 0 Then
            If r > h Then
                r = h
            End If
            If r > w Then
                r = w
            End If
            path.AddArc(x, y, r, r, 180, 90)
            path.AddArc(x + w - r, y, r, r, 270, 90)
            path.AddArc(x + w - r, y + h - r, r, r, 0, 90)
            path.AddArc(x, y + h - r, r, r, 90, 90)
            path.CloseFigure()
        Else
            path.AddRectangle(rc)
        End If

        Return path
    End Function


End Class
