' Runs a kiosk page that checks a COVID pass QR code, which it receives as text over a named pipe.
' It sends that text for verification through CovidPassCheckSetting and shows a valid or invalid
' result. It then either hands the result on through ApplyCovidPassCheckData or closes the page.
' ShowMe opens the start view, and the scan button switches to the scan view, which sets
' scancovidpage so that pipe messages are acted on. PipeMessage verifies the code, shows the
' result and starts the countdown timer, and either the timer or the Continue button finishes the
' check. The fields scancovidpage, covidvalid, secondsToShow and _QrCodepage hold the state these
' steps share.
Imports System.Drawing.Drawing2D
Imports SolveZo.Common
Imports SolveZo.BusinessObjects
Imports Alnovik.ApplicationFramework
Imports Alnovik.BusinessServices

Public Class CovidPassCheckUI

    Private _localSettings As SolveZoLocalSettings
    Private _locationVisitorScreenSettings As LocationVisitorScreenSettings
    ''' <summary>
    ''' Replaced by the constructor argument before any layout runs, so this initial value is not
    ''' used for sizing.
    ''' </summary>
    Private _windowsSizeFactor As Single = 1.5
    ''' <summary>
    ''' Countdown shown on the Continue button; every path that stops the timer resets it to 5 so
    ''' the next result starts from the same value.
    ''' </summary>
    Public secondsToShow As Integer = 5
    ''' <summary>
    ''' Outcome of the last verification; the timer and the Continue button both read it to choose
    ''' between handing on the data and closing.
    ''' </summary>
    Public covidvalid As Boolean = False
    ''' <summary>
    ''' Gate for pipe input: PipeMessage ignores incoming data unless this is True, and only
    ''' showScanImage sets it.
    ''' </summary>
    Public scancovidpage As Boolean = False
    Private _pipeManager As NamedPipeManager
    Private _listenServer As String = String.Empty
    ''' <summary>
    ''' Replaced by the return value of each verification request, and passed out unchanged in
    ''' ApplyCovidPassCheckData.
    ''' </summary>
    Private covidpasschecksettings As New CovidPassCheckSetting
    Private _langauge As VisitorLanguage
    ''' <summary>
    ''' Records which alert view is showing ("scan", "valid" or "invalid") so SetLanguage can
    ''' re-text the alert labels in the new language.
    ''' </summary>
    Private _QrCodepage As String = "scan"


    Public Event CloseCovidPassCheck()
    Public Event ShowStartPage()
    Public Event ApplyCovidPassCheckData(ByVal covidpasschecksettings As CovidPassCheckSetting)

    ''' <summary>
    ''' The settings and size factor must be stored before LocalizePage, which reads both. The pipe
    ''' listener starts immediately, but its messages are dropped until the scan view opens.
    ''' </summary>
    Public Sub New(ByVal localSettings As SolveZoLocalSettings, ByVal locationVisitorScreenSettings As LocationVisitorScreenSettings, ByVal windowsSizeFactor As Single)

        InitializeComponent()

        _localSettings = localSettings
        _locationVisitorScreenSettings = locationVisitorScreenSettings
        _windowsSizeFactor = windowsSizeFactor
        AddHandler pbNavigateBack.Click, AddressOf pbNavigateBack_Click

        LocalizePage()
        InitPipeManager()

    End Sub

    ''' <summary>
    ''' Scales the controls by the size factor, then stacks them vertically and centres them
    ''' horizontally, and applies the location's button colours.
    ''' </summary>
    Private Sub LocalizePage()

        Dim labelWidth As Integer = Nothing : labelWidth = 80 * _windowsSizeFactor
        Dim buttonWidth As Integer = Nothing : buttonWidth = 50 * _windowsSizeFactor

        Helper.ChangeFontSize(Me, _windowsSizeFactor)
        Helper.SetControlSize(Me, _windowsSizeFactor)
        Helper.SetControlSize(pnlContainer, _windowsSizeFactor)
        Helper.SetControlSize(btnScanQRCode, _windowsSizeFactor)
        Helper.SetControlSize(btnContinue, _windowsSizeFactor)
        Helper.SetControlSize(pbNavigateBack, _windowsSizeFactor)
        Helper.SetControlSize(lblInfoleft, _windowsSizeFactor)
        Helper.SetControlSize(lblInfoRight, _windowsSizeFactor)
        Helper.SetControlSize(lblCovidPassHeader, _windowsSizeFactor)
        Helper.SetControlSize(lblCovidScanNote, _windowsSizeFactor)

        Helper.CenterInFormHorizontal(pnlContainer, pnlContainer.ClientSize)
        Helper.CenterInFormHorizontal(btnScanQRCode, btnScanQRCode.ClientSize)

        ' Smaller control sizes get a larger height increase and a lower Top. With a factor of
        ' 1.5, Small adds CInt(30) = 30 px at Top 150, while ExtraLarge adds CInt(7.5) = 8 px
        ' (banker's rounding) at Top 50. Any other size leaves height and Top unchanged.
        Select Case _localSettings.ControlSizeAtKiosk
            Case SolveZoLocalSettings.ControlSize.Small
                Me.Height = Me.Height + CInt(20 * _windowsSizeFactor)
                Me.Top = 150
            Case SolveZoLocalSettings.ControlSize.Medium
                Me.Top = 100
                Me.Height = Me.Height + CInt(15 * _windowsSizeFactor)
            Case SolveZoLocalSettings.ControlSize.Large
                Me.Top = 75
                Me.Height = Me.Height + CInt(10 * _windowsSizeFactor)
            Case SolveZoLocalSettings.ControlSize.ExtraLarge
                Me.Height = Me.Height + CInt(5 * _windowsSizeFactor)
                Me.Top = 50
        End Select

        ' Each control is placed below the one before it with a scaled gap; with a factor of 1.5,
        ' the scan button sits 75 px under the header.
        lblCovidPassHeader.Top = 10
        btnScanQRCode.Top = lblCovidPassHeader.Bottom + CInt(50 * _windowsSizeFactor)
        lblCovidScanNote.Top = btnScanQRCode.Bottom + CInt(25 * _windowsSizeFactor)
        lblInfoleft.Top = lblCovidScanNote.Bottom + CInt(30 * _windowsSizeFactor)
        lblInfoRight.Top = lblCovidScanNote.Bottom + CInt(30 * _windowsSizeFactor)
        ' The scan image is centred on the height that already includes the size adjustment above.
        ' Continue and both alert labels are placed relative to the image, so they overlap its
        ' area.
        picscanning.Top = Convert.ToInt32((Me.Height - picscanning.Height) / 2)
        btnContinue.Top = picscanning.Bottom + CInt(25 * _windowsSizeFactor)
        lblAlertHeader.Top = (picscanning.Top + CInt(60 * _windowsSizeFactor))
        lblAlertMessage.Top = lblAlertHeader.Top + CInt(35 * _windowsSizeFactor)

        ' Centres each control as (form width - control width) / 2; Convert.ToInt32 rounds a .5
        ' result to the nearest even number.
        lblCovidPassHeader.Left = Convert.ToInt32((Me.Width - lblCovidPassHeader.Width) / 2)
        btnScanQRCode.Left = Convert.ToInt32((Me.Width - btnScanQRCode.Width) / 2)
        btnContinue.Left = Convert.ToInt32((Me.Width - btnContinue.Width) / 2)
        picscanning.Left = Convert.ToInt32((Me.Width - picscanning.Width) / 2)
        lblCovidScanNote.Left = Convert.ToInt32((Me.Width - lblCovidScanNote.Width) / 2)
        lblAlertHeader.Left = Convert.ToInt32((Me.Width - lblAlertHeader.Width) / 2)
        lblAlertMessage.Left = Convert.ToInt32((Me.Width - lblAlertMessage.Width) / 2)
        ' The info labels sit side by side from x = 8. The back button lines up with the right
        ' edge of the right label, shifted 8 px right and 8 px above the header.
        lblInfoleft.Left = 8
        lblInfoRight.Left = lblInfoleft.Right
        pbNavigateBack.Top = lblCovidPassHeader.Top - 8
        pbNavigateBack.Left = lblInfoleft.Right + lblInfoRight.Width - pbNavigateBack.Width + 8
        pbNavigateBack.BringToFront()

        ' A colour is applied only when the setting differs from the default Color value;
        ' otherwise the designer colours stay.
        If _locationVisitorScreenSettings.ForeColor.ActualColor <> Nothing Then
            btnScanQRCode.ForeColor = _locationVisitorScreenSettings.ForeColor.ActualColor
            btnContinue.ForeColor = _locationVisitorScreenSettings.ForeColor.ActualColor
        End If
        If _locationVisitorScreenSettings.ButtonColor.ActualColor <> Nothing Then
            btnScanQRCode.BackColor = _locationVisitorScreenSettings.ButtonColor.ActualColor
            btnContinue.BackColor = _locationVisitorScreenSettings.ButtonColor.ActualColor

        End If
        If _locationVisitorScreenSettings.ButtonBorderColor.ActualColor <> Nothing Then
            btnScanQRCode.ExtraBorderColor = _locationVisitorScreenSettings.ButtonBorderColor.ActualColor
            btnContinue.ExtraBorderColor = _locationVisitorScreenSettings.ButtonBorderColor.ActualColor
        End If

    End Sub
    ''' <summary>
    ''' Uses a fixed pipe name for QR input. The handler is attached after listening starts, so it
    ''' may be called from a thread other than the UI thread.
    ''' </summary>
    Private Sub InitPipeManager()
        _pipeManager = New NamedPipeManager
        _listenServer = "SolveZo_Pipe_Manager_Server_Covid"
        _pipeManager.StartListenCovidQr(_listenServer)
        AddHandler _pipeManager.PipeMessage, AddressOf Me.PipeMessage
    End Sub

    ''' <summary>
    ''' Pipe data can arrive off the UI thread, so the method re-invokes itself on the UI thread
    ''' before touching any control.
    ''' </summary>
    Private Sub PipeMessage(ByVal data As String)
        Try
            If Me.InvokeRequired Then
                Me.Invoke(New PipeMessageDelegate(AddressOf PipeMessage), New Object() {data})
            Else
                If scancovidpage = True Then
                    ' Must be assigned before showValidCertificate runs, because that method reads
                    ' dose and expiryDate from this result.
                    covidpasschecksettings = covidpasschecksettings.SendCovidPassCheckRequest(data)
                    ' A pass counts as valid only when status is "success" and message is "valid
                    ' pass", both compared case-insensitively. A Nothing result, any other status
                    ' or any other message shows the invalid view.
                    If (covidpasschecksettings IsNot Nothing) AndAlso covidpasschecksettings.status.ToLower = "success" Then
                        If covidpasschecksettings.message.ToLower = "valid pass" Then
                            showValidCertificate()
                            covidvalid = True
                        Else
                            showInvalidValidCertificate()
                            covidvalid = False
                        End If
                    Else
                        showInvalidValidCertificate()
                        covidvalid = False
                    End If
                    ' Both result views clear scancovidpage, so further scans are ignored until
                    ' the scan button is pressed again.
                    frmCloseTimer.Enabled = True
                    btnContinue.Text = String.Format(_langauge.GetElementValue("Click to continue ({0})"), secondsToShow)
                End If
            End If
        Catch ex As Exception
            ' Any error during verification or display is logged and swallowed, which leaves the
            ' page on whatever view it had reached.
            LogEvent.AddEventLog("VisitorBaseUI:PipeMessage", ex.Message, "SolveZo", EventLogEntryType.Error, 0)
        End Try
    End Sub

    ''' <summary>
    ''' The language is applied before the view is reset, so the fixed texts are current when the
    ''' start view becomes visible.
    ''' </summary>
    Public Sub ShowMe(langauge As VisitorLanguage, ByVal isFromStartPage As Boolean)
        Me.Visible = True
        _langauge = langauge
        SetLanguage(_langauge)
        showStartScanPage()
        Me.BringToFront()
    End Sub

    Private Sub pbNavigateBack_Click(sender As Object, e As EventArgs)
        NavigateBack()
    End Sub

    ''' <summary>
    ''' Switching to the scan view is the only step that opens the pipe gate.
    ''' </summary>
    Private Sub btnScanQRCode_Click(sender As Object, e As EventArgs) Handles btnScanQRCode.Click
        showScanImage()
    End Sub

    ''' <summary>
    ''' Shows the value, then decrements it. Starting from 5, successive ticks display 5, 4, 3, 2, 1
    ''' and 0, and the sixth tick reaches -1 and finishes the check.
    ''' </summary>
    Private Sub frmCloseTimer_Tick(sender As Object, e As EventArgs) Handles frmCloseTimer.Tick
        btnContinue.Text = String.Format(_langauge.GetElementValue("Click to continue ({0})"), secondsToShow)
        secondsToShow -= 1
        If secondsToShow = -1 Then
            If covidvalid = True Then
                Me.Visible = False
                RaiseEvent ApplyCovidPassCheckData(covidpasschecksettings)
            Else
                Me.NavigateBack()
            End If

            ' Stops the countdown and rearms it for the next check; NavigateBack has already done
            ' this on the invalid path.
            frmCloseTimer.Enabled = False
            secondsToShow = 5
        End If
    End Sub

    ''' <summary>
    ''' Ends the countdown early with the same outcome the timer would give.
    ''' </summary>
    Private Sub btnContinue_Click(sender As Object, e As EventArgs) Handles btnContinue.Click
        frmCloseTimer.Enabled = False
        secondsToShow = 5
        If covidvalid = True Then
            Me.Visible = False
            RaiseEvent ApplyCovidPassCheckData(covidpasschecksettings)
        Else
            Me.NavigateBack()
        End If
    End Sub

    ''' <summary>
    ''' Fills a rounded rectangle with alpha 125 of 255 over the configured colour, inset by 1 px on
    ''' each side so the edge stays inside the client area.
    ''' </summary>
    Private Sub CovidPassCheckUI_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        Dim borderradius As Integer = 20
        Dim transparency As Integer = 125
        Dim fillColor As Color = Color.FromArgb(_localSettings.CovisPassPageBackColor)
        Dim rc As Rectangle = Me.ClientRectangle
        rc.X += 1 : rc.Y += 1 : rc.Width -= 2 : rc.Height -= 2
        Using gp As GraphicsPath = GetPath(rc, borderradius)
            Using br As New SolidBrush(Color.FromArgb(transparency, fillColor))
                e.Graphics.FillPath(br, gp)
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Builds a rounded-rectangle path. Example: a radius of 20 becomes a 40 px square for AddArc,
    ''' which takes the arc's bounding box, capped at the rectangle's height and width. A radius of
    ''' zero or less gives a plain rectangle.
    ''' </summary>
    Protected Function GetPath(ByVal rc As Rectangle, ByVal r As Int32) As GraphicsPath
        Dim x As Integer = rc.X
        Dim y As Integer = rc.Y
        Dim w As Integer = rc.Width
        Dim h As Integer = rc.Height
        r <<= 1
        Dim gp As New GraphicsPath
        If r > 0 Then
            If r > h Then r = h
            If r > w Then r = w

            ' The four quarter arcs run clockwise from the top-left, starting at 180°, and
            ' CloseFigure draws the straight edges between them.
            gp.AddArc(x, y, r, r, 180, 90)
            ' A
            gp.AddArc(CInt(x + w - r), y, r, r, 270, 90)
            ' B
            gp.AddArc(x + w - r, y + h - r, r, r, 0, 90)
            ' C
            gp.AddArc(x, CInt(y + h - r), r, r, 90, 90)
            ' D
            gp.CloseFigure()
        Else
            gp.AddRectangle(rc)
        End If
        Return gp
    End Function
    ''' <summary>
    ''' Besides the fixed texts, re-texts the alert labels according to _QrCodepage, so a language
    ''' change keeps the current result view. The valid text puts the dose into "{0}/2" and places
    ''' the expiry date on a new line.
    ''' </summary>
    Sub SetLanguage(langauge As VisitorLanguage)
        _langauge = langauge
        lblCovidPassHeader.Text = _langauge.GetElementValue("Digital Covid cert checker")
        btnScanQRCode.Text = _langauge.GetElementValue("Scan QR Code")
        lblCovidScanNote.Text = _langauge.GetElementValue("Click 'Scan QR Code' to verify an EU Digital COVID Certificate")
        lblInfoleft.Text = _langauge.GetElementValue("We use the barcode scanner close to terminal to read the QR code of your COVID pass")
        lblInfoRight.Text = _langauge.GetElementValue("We do not store or retain personal data when a certificate is verified.")
        btnContinue.Text = String.Format(_langauge.GetElementValue("Click to continue ({0})"), secondsToShow)
        If _QrCodepage.ToLower = "scan" Then
            lblAlertHeader.Text = String.Empty
            lblAlertMessage.Text = _langauge.GetElementValue("Please scan QR")
            lblAlertHeader.BackColor = Color.White
            lblAlertMessage.BackColor = Color.White
            lblAlertMessage.ForeColor = Color.Black
        End If
        If _QrCodepage.ToLower = "valid" Then
            lblAlertHeader.Text = _langauge.GetElementValue("Valid")
            lblAlertMessage.Text = String.Format(_langauge.GetElementValue("Vaccinated({0}/2)"), covidpasschecksettings.dose) + Environment.NewLine + covidpasschecksettings.expiryDate
            lblAlertHeader.BackColor = Color.FromArgb(0, 146, 69)
            lblAlertMessage.BackColor = Color.FromArgb(0, 146, 69)
            lblAlertHeader.ForeColor = Color.White
            lblAlertMessage.ForeColor = Color.White
        End If
        If _QrCodepage.ToLower = "invalid" Then
            lblAlertHeader.Text = _langauge.GetElementValue("Invalid")
            lblAlertMessage.Text = _langauge.GetElementValue("This QR code is invalid. Please try to scan another one.")
            lblAlertHeader.BackColor = Color.FromArgb(255, 0, 0)
            lblAlertMessage.BackColor = Color.FromArgb(255, 0, 0)
            lblAlertHeader.ForeColor = Color.White
            lblAlertMessage.ForeColor = Color.White
        End If
    End Sub
    ''' <summary>
    ''' Resets the countdown, closes the pipe gate and hides the page before raising
    ''' CloseCovidPassCheck.
    ''' </summary>
    Private Sub NavigateBack()
        frmCloseTimer.Enabled = False
        secondsToShow = 5
        scancovidpage = False
        Me.Visible = False
        RaiseEvent CloseCovidPassCheck()
    End Sub
    ''' <summary>
    ''' Each corner curve runs 10 px beyond the given Width and Height, so the outline spans Width +
    ''' 10 by Height + 10. Only the top edge is an explicit line, and the other edges come from the
    ''' path joining each curve to the previous point.
    ''' </summary>
    Private Function RoundedRec(ByVal X As Integer, ByVal Y As Integer, ByVal Width As Integer, ByVal Height As Integer) As Drawing2D.GraphicsPath
        Dim GP As New Drawing2D.GraphicsPath
        GP.AddLine(X + 10, Y, X + Width, Y)
        Dim TRC() As Point = {New Point(X + Width, Y), _
                             New Point(X + Width + 4, Y + 2), _
                             New Point(X + Width + 8, Y + 6), _
                             New Point(X + Width + 10, Y + 10)}
        GP.AddCurve(TRC)
        Dim BRC() As Point = {New Point(X + Width + 10, Y + Height), _
                             New Point(X + Width + 8, Y + Height + 4), _
                             New Point(X + Width + 4, Y + Height + 8), _
                             New Point(X + Width, Y + Height + 10)}
        GP.AddCurve(BRC)
        Dim BLC() As Point = {New Point(X + 10, Y + Height + 10), _
                             New Point(X + 6, Y + Height + 8), _
                             New Point(X + 2, Y + Height + 4), _
                             New Point(X, Y + Height)}
        GP.AddCurve(BLC)
        Dim TLC() As Point = {New Point(X, Y + 10), _
                             New Point(X + 2, Y + 6), _
                             New Point(X + 6, Y + 2), _
                             New Point(X + 10, Y)}
        GP.AddCurve(TLC)

        Return GP

    End Function
    ''' <summary>
    ''' Opens the pipe gate and shows only the scan image and the prompt, with Continue hidden until
    ''' a result arrives.
    ''' </summary>
    Private Sub showScanImage()
        scancovidpage = True
        picscanning.Visible = True
        picscanning.Image = My.Resources.ScanQrCode
        btnScanQRCode.Visible = False
        lblInfoleft.Visible = False
        lblInfoRight.Visible = False
        lblCovidScanNote.Visible = False
        btnContinue.Visible = False

        lblAlertHeader.Visible = False
        lblAlertMessage.Visible = True
        lblAlertMessage.Text = _langauge.GetElementValue("Please scan QR")
        lblAlertMessage.BackColor = Color.White
        lblAlertMessage.ForeColor = Color.Black
        _QrCodepage = "scan"
    End Sub
    ''' <summary>
    ''' Returns to the start view: the pipe gate is closed, the countdown is stopped and reset, and
    ''' the alert labels are hidden.
    ''' </summary>
    Private Sub showStartScanPage()
        scancovidpage = False
        frmCloseTimer.Enabled = False
        secondsToShow = 5
        picscanning.Visible = False
        btnScanQRCode.Visible = True
        lblInfoleft.Visible = True
        lblInfoRight.Visible = True
        lblCovidScanNote.Visible = True
        btnContinue.Visible = False

        lblAlertHeader.Visible = False
        lblAlertMessage.Visible = False

    End Sub
    ''' <summary>
    ''' Closes the pipe gate and shows the valid image, a green alert and the Continue button, using
    ''' the same text as SetLanguage's "valid" branch.
    ''' </summary>
    Private Sub showValidCertificate()
        scancovidpage = False
        picscanning.Visible = True
        picscanning.Image = My.Resources.ValidCovid
        btnScanQRCode.Visible = False
        lblInfoleft.Visible = False
        lblInfoRight.Visible = False
        lblCovidScanNote.Visible = False
        btnContinue.Visible = True

        lblAlertHeader.Visible = True
        lblAlertMessage.Visible = True
        lblAlertHeader.Text = _langauge.GetElementValue("Valid")
        lblAlertMessage.Text = String.Format(_langauge.GetElementValue("Vaccinated({0}/2)"), covidpasschecksettings.dose) + Environment.NewLine + covidpasschecksettings.expiryDate
        lblAlertHeader.BackColor = Color.FromArgb(0, 146, 69)
        lblAlertMessage.BackColor = Color.FromArgb(0, 146, 69)
        lblAlertHeader.ForeColor = Color.White
        lblAlertMessage.ForeColor = Color.White
        _QrCodepage = "valid"
    End Sub
    ''' <summary>
    ''' Closes the pipe gate and shows the invalid image, a red alert and the Continue button, and
    ''' records "invalid" for SetLanguage.
    ''' </summary>
    Private Sub showInvalidValidCertificate()
        scancovidpage = False
        picscanning.Visible = True
        picscanning.Image = My.Resources.InvalidCovid
        btnScanQRCode.Visible = False
        lblInfoleft.Visible = False
        lblInfoRight.Visible = False
        lblCovidScanNote.Visible = False
        btnContinue.Visible = True

        lblAlertHeader.Visible = True
        lblAlertMessage.Visible = True
        lblAlertHeader.Text = _langauge.GetElementValue("Invalid")
        lblAlertMessage.Text = _langauge.GetElementValue("This QR code is invalid. Please try to scan another one.")
        lblAlertHeader.BackColor = Color.FromArgb(255, 0, 0)
        lblAlertMessage.BackColor = Color.FromArgb(255, 0, 0)
        lblAlertHeader.ForeColor = Color.White
        lblAlertMessage.ForeColor = Color.White
        _QrCodepage = "invalid"
    End Sub
    ''' <summary>
    ''' Signature PipeMessage uses to marshal itself onto the UI thread through Invoke.
    ''' </summary>
    Private Delegate Sub PipeMessageDelegate(ByVal NewMessage As String)
End Class
