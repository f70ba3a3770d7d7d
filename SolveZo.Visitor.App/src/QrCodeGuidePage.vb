''' <summary>
''' A scaled kiosk page explains how to check in or out by showing a QR or barcode to the scanner.
''' The constructor stores the settings and sets the countdown from QrCodeGuidPageCloseTime. It then
''' lays out the controls for the window-size factor and the kiosk control size, and fills the texts
''' from the visitor language. Paint draws the page as a half-transparent rounded rectangle. While
''' tmrCloseForm runs, each tick counts down. At zero the page hides, resets its counter and label,
''' and raises QrCodeGuidePageClosed.
''' </summary>
Public Class QrCodeGuidePage

#Region "Members"
    Private _localSettings As BusinessObjects.SolveZoLocalSettings

    Dim _language As BusinessObjects.VisitorLanguage = Nothing
    Dim _windowsSizeFactor As Single = 1.5F

    ''' <summary>
    ''' Remaining countdown shown in lblFormCloseTime. It drops by one per tick and is reset to
    ''' QrCodeGuidPageCloseTime when it reaches zero.
    ''' </summary>
    Public timertick As Int32

#End Region
#Region "Start methods"

    Public Sub New(ByVal localSettings As BusinessObjects.SolveZoLocalSettings, ByVal language As BusinessObjects.VisitorLanguage, ByVal windowsSizeFactor As Single)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _localSettings = localSettings
        _windowsSizeFactor = windowsSizeFactor
        _language = language

        ' Set before LocalizePage and SetLanguage so the countdown starts at the configured close
        ' time.
        timertick = _localSettings.QrCodeGuidPageCloseTime

        LocalizePage()
        SetLanguage(language)

    End Sub

    Private Sub LocalizePage()

        Common.Helper.ChangeFontSize(Me, _windowsSizeFactor)
        Common.Helper.SetControlSize(Me, _windowsSizeFactor)

        Common.Helper.CenterInForm(pnlContainer, pnlContainer.Size)
        Common.Helper.SetControlSize(lblQrCodeGuide, _windowsSizeFactor)
        Common.Helper.SetControlSize(pbQrCodeGuide, _windowsSizeFactor)
        Common.Helper.SetControlSize(lblFormCloseTime, _windowsSizeFactor)
        Common.Helper.SetControlSize(lblQrCodeGuideHeader, _windowsSizeFactor)
        Common.Helper.CenterInFormHorizontal(pnlContainer, pnlContainer.ClientSize)
        ' Each kiosk size adds a base height scaled by the factor and moves the page down. For
        ' example, XL with factor 1.5 adds CInt(30) = 30 pixels and sets Top to 40. Any other
        ' value leaves Height and Top unchanged.
        Select Case _localSettings.ControlSizeAtKiosk
            Case BusinessObjects.SolveZoLocalSettings.ControlSize.XL
                Me.Height = Me.Height + CInt(20 * _windowsSizeFactor)
                Me.Top = 40
            Case BusinessObjects.SolveZoLocalSettings.ControlSize.L
                Me.Top = 30
                Me.Height = Me.Height + CInt(15 * _windowsSizeFactor)
            Case BusinessObjects.SolveZoLocalSettings.ControlSize.M
                Me.Top = 20
                Me.Height = Me.Height + CInt(10 * _windowsSizeFactor)
            Case BusinessObjects.SolveZoLocalSettings.ControlSize.S
                Me.Height = Me.Height + CInt(5 * _windowsSizeFactor)
                Me.Top = 10
        End Select
        ' The container and picture are 20 pixels shorter than the page, so the centring on the
        ' next lines leaves a 10 pixel margin above and below.
        pnlContainer.Height = Me.Height - 20
        pbQrCodeGuide.Height = Me.Height - 20
        pnlContainer.Top = CInt((Me.Height - pnlContainer.Height) / 2)
        pnlContainer.Left = CInt((Me.Width - pnlContainer.Width) / 2)
        lblFormCloseTime.Left = 10
        pbQrCodeGuide.Top = pnlContainer.Top + 10
        pbQrCodeGuide.Left = pnlContainer.Right - pbQrCodeGuide.Width - 10
        ' Positioned relative to lblQrCodeGuide, so it follows wherever the scaling left that
        ' label.
        lblFormCloseTime.Top = lblQrCodeGuide.Bottom - 50
        lblQrCodeGuideHeader.Top = pnlContainer.Top + 10
        lblQrCodeGuideHeader.Left = 10
        pbQrCodeGuide.Image = _localSettings.QrCodeGuideScannerImage
    End Sub

#End Region

#Region "SetLanguage"

    ''' <summary>
    ''' The parameter hides the _language field, so these texts come from the argument. The tick
    ''' handler uses the field instead. The close time fills {0} in front of the localized close
    ''' text.
    ''' </summary>
    Public Sub SetLanguage(ByVal _language As BusinessObjects.VisitorLanguage)
        lblFormCloseTime.Text = String.Format("{0} " + _language.GetElementValue("FingerScanPromptDialogCloseText"), _localSettings.QrCodeGuidPageCloseTime.ToString)
        ' The lookup key is the full English sentence itself.
        lblQrCodeGuide.Text = _language.GetElementValue("Show your QR or Barcode in the kiosk scanner, see picture. You will here a bip and a sign at screen for signing in or out from system.")
        lblQrCodeGuideHeader.Text = _language.GetElementValue("Check In/Out with code")
    End Sub

#End Region

#Region "Painting"

    Private Sub QrCodeGuidePage_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Dim borderSize As Int32 = 20
        Dim opacity As Int32 = 125
        ' The setting holds a packed ARGB integer. Its alpha is replaced by opacity when the brush
        ' is made.
        Dim _backColor As Color = Color.FromArgb(_localSettings.QrCodeGuidPageBackColor)
        Dim rect As Rectangle = Me.ClientRectangle
        ' Shrinks the area by one pixel on each side so the filled shape stays inside the client
        ' area.
        rect.X += 1
        rect.Y += 1
        rect.Width -= 2
        rect.Height -= 2
        Using path As System.Drawing.Drawing2D.GraphicsPath = GetPath(rect, borderSize)
            Using brush As Brush = New SolidBrush(Color.FromArgb(opacity, _backColor))
                e.Graphics.FillPath(brush, path)
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' r is doubled to give the arc diameter, then clamped to the height and width. Four 90-degree
    ''' arcs run clockwise from the top-left corner. For example, r = 20 gives 40 pixel arcs, which
    ''' are corners of radius 20. An r of zero or less gives a plain rectangle.
    ''' </summary>
    Protected Function GetPath(ByVal rc As Rectangle, ByVal r As Int32) As System.Drawing.Drawing2D.GraphicsPath
        Dim x As Int32 = rc.X, y As Int32 = rc.Y, w As Int32 = rc.Width, h As Int32 = rc.Height
        r = r << 1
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

#End Region

#Region "EventHandler"
    ''' <summary>
    ''' The label shows the value before it is decremented. With a close time of 5, the label reads
    ''' 5, 4, 3, 2, 1, 0, and the page hides on the sixth tick.
    ''' </summary>
    Private Sub tmrClearForm_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrCloseForm.Tick
        lblFormCloseTime.Text = String.Format("{0} " + _language.GetElementValue("FingerScanPromptDialogCloseText"), timertick.ToString)
        If timertick = 0 Then
            ' Resetting the counter and label here means the next showing starts from the full
            ' close time.
            timertick = _localSettings.QrCodeGuidPageCloseTime
            Me.Visible = False
            Me.tmrCloseForm.Enabled = False
            Me.tmrCloseForm.Stop()
            timertick = _localSettings.QrCodeGuidPageCloseTime
            lblFormCloseTime.Text = String.Format("{0} " + _language.GetElementValue("FingerScanPromptDialogCloseText"), _localSettings.QrCodeGuidPageCloseTime.ToString)
            Me.tmrCloseForm.Stop()
            RaiseEvent QrCodeGuidePageClosed()
        Else
            timertick = timertick - 1
        End If
    End Sub
#End Region

#Region "Events"
    ''' <summary>
    ''' Raised once each time the countdown reaches zero and hides the page.
    ''' </summary>
    Public Event QrCodeGuidePageClosed()

#End Region
End Class
