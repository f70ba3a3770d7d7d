' Shows the queue open/close message in a rounded panel that hides itself after a countdown. The
' constructor scales fonts and controls by the window size factor, positions the form by the kiosk
' control size, and loads the RTF message for the visitor's language. On each tick the timer
' lowers timertick, and at zero it hides the form and raises QueueMessagePageClosed; the back
' button does the same at once. The form is hidden, not closed, and the counter is reset to 10, so
' the same instance can be shown again.
Imports System.Drawing.Drawing2D
Imports SolveZo.BusinessObjects
Imports SolveZo.Common

Public Class QueueMessageUI
    Dim _localSettings As SolveZo.BusinessObjects.SolveZoLocalSettings
    Dim _windowsSizeFactor As Single = 1.5
    ''' <summary>
    ''' Seconds left in the countdown shown in lblFormCloseTime. It is public, so other code can
    ''' read or change it.
    ''' </summary>
    Public timertick As Integer
    Public _language As VisitorLanguage


    Public Sub New(ByVal localSettings As SolveZoLocalSettings, ByVal windowsSizeFactor As Single, ByVal language As VisitorLanguage)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        _localSettings = localSettings
        _windowsSizeFactor = windowsSizeFactor
        _language = language
        timertick = 10
        ' LocalizePage reads _localSettings and _language, so it must run after both are assigned.
        LocalizePage()
        
        ' Matches the starting timertick of 10. The tick handler rewrites this text on every tick.
        lblFormCloseTime.Text = "Closing in 10 seconds"

    End Sub
    Private Sub LocalizePage()
        Helper.ChangeFontSize(Me, _windowsSizeFactor)
        Helper.SetControlSize(Me, _windowsSizeFactor)
        Helper.CenterInForm(pnlContainer, pnlContainer.Size)
        Helper.SetControlSize(lblMessage, Me._windowsSizeFactor)
        Dim fnt As Font = lblMessage.Font
        Dim newSize As Single = lblMessage.Font.Size
        ' Rebuilds the label font with the same family, size and style, in point units and GDI
        ' charset 0. The size itself does not change.
        lblMessage.Font = New Font(fnt.FontFamily, newSize, fnt.Style, GraphicsUnit.Point, 0)
        Helper.SetControlSize(lblFormCloseTime, Me._windowsSizeFactor)
        Helper.CenterInFormHorizontal(pnlContainer, pnlContainer.ClientSize)
        Dim size = _localSettings.ControlSizeAtKiosk

        ' Larger kiosk control sizes push the form further down and make it taller. For example,
        ' size 2 with factor 1.5 sets Top to 20 and adds 15 pixels of height. Any other value
        ' leaves position and height as they are.
        Select Case size

            Case 4
                Me.Height += (20 * _windowsSizeFactor)
                Me.Top = 40
            Case 3
                Me.Top = 30
                Me.Height += (15 * _windowsSizeFactor)
            Case 2
                Me.Top = 20
                Me.Height += (10 * _windowsSizeFactor)
            Case 1
                Me.Height += (5 * _windowsSizeFactor)
                Me.Top = 10
        End Select
        ' English is set first as the default, so an unmatched language ID still gets a message.
        lblMessage.Rtf = _localSettings.OpenCloseQueueMessageEng
        
        ' IDs are matched as exact strings, and any unknown ID falls back to the English text.
        Select Case _language.ID
            Case "_language_id_swe"
                lblMessage.Rtf = _localSettings.OpenCloseQueueMessageSwe
            Case "_language_id_no"
                lblMessage.Rtf = _localSettings.OpenCloseQueueMessageNor
            Case "_language_id_den"
                lblMessage.Rtf = _localSettings.OpenCloseQueueMessageDen
            Case "_language_id_ger"
                lblMessage.Rtf = _localSettings.OpenCloseQueueMessageGer
            Case "_language_id_pol"
                lblMessage.Rtf = _localSettings.OpenCloseQueueMessagePol
            Case "_language_id_aus"
                lblMessage.Rtf = _localSettings.OpenCloseQueueMessageAus
            Case "_language_id_fin"
                lblMessage.Rtf = _localSettings.OpenCloseQueueMessageFin
            Case "_language_id_lat"
                lblMessage.Rtf = _localSettings.OpenCloseQueueMessageLat
            Case "_language_id_est"
                lblMessage.Rtf = _localSettings.OpenCloseQueueMessageEst
            Case "_language_id_itl"
                lblMessage.Rtf = _localSettings.OpenCloseQueueMessageItl
            Case Else
                lblMessage.Rtf = _localSettings.OpenCloseQueueMessageEng
        End Select
    End Sub
    ' Method for drawing filleted rectangle
    ' The Argument r determines the extent of rounding
    Protected Function GetPath(ByVal rc As Rectangle, ByVal r As Integer) As GraphicsPath
        Dim l As Integer = rc.X
        Dim t As Integer = rc.Y
        Dim w As Integer = rc.Width
        Dim h As Integer = rc.Height
        r <<= 1
        ' multiplied by 2 to get the diameter 
        Dim gp As New GraphicsPath()
        If r > 0 Then
            ' Clamping the diameter to the height and width keeps the corner arcs inside the
            ' rectangle. For example, radius 20 on a rectangle 30 pixels tall gives diameter 40,
            ' cut to 30.
            If r > h Then r = h
            If r > w Then r = w

            ' The arcs run clockwise from the top-left corner. AddArc joins each one to the
            ' previous arc with a straight edge, and CloseFigure joins the last arc back to the
            ' first.
            gp.AddArc(l, t, r, r, 180, 90)
            gp.AddArc(l + w - r, t, r, r, 270, 90)
            gp.AddArc(l + w - r, t + h - r, r, r, 0, 90)
            gp.AddArc(l, t + h - r, r, r, 90, 90)
            gp.CloseFigure()
        Else
            ' A zero or negative radius gives a plain rectangle.
            gp.AddRectangle(rc)
        End If
        Return gp
    End Function 'GetPath
    Private Function RoundedRectangle(ByVal rect As RectangleF, ByVal diam As Single) As GraphicsPath
        ' Utility function to set up a GraphicsPath containing
        ' a rectangle with rounded corners.
        Dim path As New GraphicsPath()
        ' Unlike GetPath, diam is used as given, with no clamping.
        path.AddArc(rect.Left, rect.Top, diam, diam, 180, 90)
        path.AddArc(rect.Right - diam, rect.Top, diam, diam, 270, 90)
        path.AddArc(rect.Right - diam, rect.Bottom - diam, diam, diam, 0, 90)
        path.AddArc(rect.Left, rect.Bottom - diam, diam, diam, 90, 90)
        path.CloseFigure()
        Return path
    End Function
    ''' <summary>
    ''' First fills a light blue shape with corner radius 20 inset one pixel into the client area.
    ''' Then it draws a 3-pixel black border with diameter 48 over the outer form size inset by one
    ''' pixel.
    ''' </summary>
    Private Sub QrCodeGuidePage_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Dim radius As Integer = 20
        Dim rc As Rectangle = Me.ClientRectangle
        rc.X += 1
        rc.Y += 1
        rc.Width -= 2
        rc.Height -= 2
        Using path As GraphicsPath = GetPath(rc, radius)
            Using b As Brush = New SolidBrush(Color.FromArgb(195, 229, 245))
                e.Graphics.FillPath(b, path)
            End Using
        End Using
        Dim myRectangle As Rectangle = New Rectangle(1, 1, Me.Width - 2, Me.Height - 2)
        Using path_ As GraphicsPath = RoundedRectangle(myRectangle, 48)

            Using pen As Pen = New Pen(Color.Black, 3)
                e.Graphics.DrawPath(pen, path_)
            End Using
        End Using


    End Sub


    Private Sub tmrClearForm_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrCloseForm.Tick
        lblFormCloseTime.Text = "Closing in " & timertick & " seconds"
        ' The label shows the count before it is lowered, so it reads 10 down to 0 across eleven
        ' ticks before the form hides.
        If timertick = 0 Then
            Me.Visible = False
            tmrCloseForm.Enabled = False
            tmrCloseForm.Stop()
            RaiseEvent QueueMessagePageClosed()
            ' Reset after the event is raised, so the next showing counts down from 10 again.
            timertick = 10
            lblFormCloseTime.Text = "Closing in " & timertick & " seconds"
            tmrCloseForm.Stop()
        
        Else
            timertick -= 1
        End If
    End Sub
    Public Event QueueMessagePageClosed()
    ''' <summary>
    ''' Hides the form at once and resets the counter without waiting for the countdown. The label
    ''' keeps whatever count it last showed.
    ''' </summary>
    Private Sub pbNavigateBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbNavigateBack.Click
        Me.Visible = False
        tmrCloseForm.Enabled = False
        tmrCloseForm.Stop()
        timertick = 10
        tmrCloseForm.Stop()
        RaiseEvent QueueMessagePageClosed()

    End Sub
End Class
