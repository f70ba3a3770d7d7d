' Shows the visit queue ticket page in an embedded browser and reports back when the visitor
' leaves it. ShowMe attaches a DocumentCompleted handler, sets _initilize and loads the ticket
' URL. The first completed load, which is the ticket page itself, is skipped. The next one is
' taken as a finished ticket and closes the panel with isIncTicketCounter True. The back button
' and the idle timer close it with False instead. Each of these three exits removes the handler
' before raising CloseVisitQueueTicket.
Imports SolveZo.BusinessObjects
Imports SolveZo.Common

Public Class WebVisitQueueTicketUI

    ''' <summary>
    ''' The first argument echoes the value given to ShowMe. The second is True only on the
    ''' DocumentCompleted path.
    ''' </summary>
    Public Event CloseVisitQueueTicket(ByVal isFromStartPage As Boolean, ByVal isIncTicketCounter As Boolean)
    Private _localSettings As SolveZoLocalSettings

    Private _isFromStartPage As Boolean = False
    ''' <summary>
    ''' Idle limit in seconds for the timer; zero or less turns the timeout off.
    ''' </summary>
    Private _timeoutsec As Long = 120
    Private _locationVisitorScreenSettings As LocationVisitorScreenSettings
    Private _lastKeyStroke As DateTime = DateTime.Now
    ''' <summary>
    ''' True from ShowMe until the first DocumentCompleted, which it makes the handler skip.
    ''' </summary>
    Private _initilize As Boolean = True
    ''' <summary>
    ''' Passed to the ticket page as the clearscreentime query value.
    ''' </summary>
    Private _clearscreentime As Long = 120
    Public Sub New(ByVal localSettings As SolveZoLocalSettings,
                   ByVal locationVisitorScreenSettings As LocationVisitorScreenSettings,
                   ByVal clearscreentime As Long)


        InitializeComponent()

        _localSettings = localSettings
        _locationVisitorScreenSettings = locationVisitorScreenSettings
        _clearscreentime = clearscreentime
        AddHandler btnNavigateBack.Click, AddressOf pbNavigateBack_Click


    End Sub

    ''' <summary>
    ''' Uses the same layout as the kiosk browser panel: the browser is 40 pixels smaller than the
    ''' panel each way. For example, 1920x1080 with Large gives a 1900x1015 panel and a 1860x975
    ''' browser.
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
                WebBrowser1.Height = CInt((Me.Height - 40))
                WebBrowser1.Width = CInt((Me.Width - 40))
            Case Else
                Me.Height = CInt((height - 50))
                Me.Width = CInt((width - 20))
                WebBrowser1.Height = CInt((Me.Height - 40))
                WebBrowser1.Width = CInt((Me.Width - 40))

        End Select
        Helper.CenterInForm(Me, Me.ClientSize)
        Helper.CenterInForm(WebBrowser1, Me.ClientSize)
        Helper.CenterInFormHorizontal(btnNavigateBack, Me.ClientSize)
        btnNavigateBack.Top -= 10
        btnNavigateBack.Font = New Font(_locationVisitorScreenSettings.Font_Name,
                                        _locationVisitorScreenSettings.FontSize)
        btnNavigateBack.BringToFront()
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
    ''' Resetting _initilize here makes the first page load after each show be skipped. The handler
    ''' added here is removed on every exit path, which keeps one subscription per show.
    ''' </summary>
    Public Sub ShowMe(ByVal isFromStartPage As Boolean, ByVal timeoutsec As Long)
        Me.Cursor = Cursors.WaitCursor
        _isFromStartPage = isFromStartPage
        _timeoutsec = timeoutsec
        _initilize = True
        Me.Visible = True
        AddHandler WebBrowser1.DocumentCompleted, AddressOf WebBrowser1_DocumentCompleted

        ' With a clear time of 120, the URL is the queue address followed by
        ' /ticket?Pin=<pin>&clearscreentime=120. It must form an absolute URI, or the Uri
        ' constructor throws.
        WebBrowser1.Url = New Uri(_localSettings.VisitQueueAddress + "/ticket?Pin=" + _localSettings.VisitQueuePin + "&clearscreentime=" + _clearscreentime.ToString, System.UriKind.Absolute)
        Me.BringToFront()
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Loads the same ticket URL as ShowMe, but leaves _initilize and the DocumentCompleted handler
    ''' as they are.
    ''' </summary>
    Private Sub WebVisitQueueTicketUI_Load(ByVal sender As System.Object, ByVal e As EventArgs)
        Me.Cursor = Cursors.WaitCursor

        WebBrowser1.Url = New Uri(_localSettings.VisitQueueAddress + "/ticket?Pin=" + _localSettings.VisitQueuePin + "&clearscreentime=" + _clearscreentime.ToString, System.UriKind.Absolute)
        Me.BringToFront()
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub pbNavigateBack_Click(ByVal sender As System.Object, ByVal e As EventArgs)
        ' The handler is removed before Url is cleared, so no completion caused by clearing the
        ' page can reach WebBrowser1_DocumentCompleted and raise a second close.
        RemoveHandler WebBrowser1.DocumentCompleted, AddressOf WebBrowser1_DocumentCompleted
        WebBrowser1.Url = Nothing
        NavigateBack(False)
    End Sub
    ''' <summary>
    ''' Hides the panel before raising the event, and passes the _isFromStartPage value stored by
    ''' ShowMe.
    ''' </summary>
    Private Sub NavigateBack(ByVal isIncTicketCounter As Boolean)
        Me.Visible = False
        RaiseEvent CloseVisitQueueTicket(_isFromStartPage, isIncTicketCounter)
    End Sub

    Private Sub WebVisitQueueTicketUI_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        Dim radius As Integer = 20
        Dim alpha As Integer = 125
        ' Same translucent rounded fill as the kiosk browser panel, here using the visit queue
        ' back colour.
        Dim fillColor As Color = Color.FromArgb(_localSettings.VisitQueuePageBackColor)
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
    ''' For example, with a 100x30 rectangle and radius 20, the doubled size 40 is capped to the
    ''' height of 30. The left and right arcs then meet, giving a pill shape. A non-positive radius
    ''' returns the rectangle unchanged.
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


    Private Sub WebBrowser1_DocumentCompleted(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs)


        ' The first completion after ShowMe is the ticket page itself, so only that one is
        ' skipped.
        If _initilize = True Then
            _initilize = False
            Exit Sub
        End If

        ' Any later completion means the page has moved on, which is treated as a completed
        ' ticket. The handler is removed first so clearing Url cannot re-enter this method.
        RemoveHandler WebBrowser1.DocumentCompleted, AddressOf WebBrowser1_DocumentCompleted

        WebBrowser1.Url = Nothing
        NavigateBack(True)
    End Sub


    Private Sub tmrClearForm_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrClearForm.Tick

        ' The idle time is measured from _lastKeyStroke. With a timeout of 120, the panel closes
        ' on the first tick at least 120 seconds after it, and only while visible. The timer is
        ' then stopped and the close is reported with False.
        If _timeoutsec > 0 Then

            Dim ts As TimeSpan = DateTime.Now - _lastKeyStroke

            If Me.Visible Then

                If ts.TotalSeconds >= _timeoutsec Then
                    tmrClearForm.Stop()
                    RemoveHandler WebBrowser1.DocumentCompleted, AddressOf WebBrowser1_DocumentCompleted
                    NavigateBack(False)
                End If
            End If
        End If
    End Sub

End Class
