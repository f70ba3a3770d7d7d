' Captures a handwritten signature in picSign. Mouse down starts a Curve. Mouse move draws each
' segment onto an off-screen bitmap and records points. Mouse up stores the curve in draw with its
' pause and duration. The bitmap and its Graphics are shared state that Init creates on Load and
' on Clear, before any stroke. Init also replaces draw, which discards recorded curves.
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Runtime.InteropServices
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Imports SolveZo.BusinessObjects


Public Class SignAreaControl

    Public Event ImageDrawn As EventHandler


    Private isdrawing As Boolean = False
    Private signWidth As Single
    Private color As Color = Color.Black
    Private prev As New Point()
    Private cv As Curve
    Public draw As New Drawing
    Private starttime As Date
    Private gr As Graphics
    Private bmp As Bitmap
    <DllImport("user32.dll")> _
           Public Shared Function GetDC(ByVal hWnd As IntPtr) As IntPtr
    End Function

    Private Sub picSign_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picSign.MouseDown
        prev = e.Location
        isdrawing = True
        cv = New Curve
        cv.Color = color
        cv.Width = signWidth
        ' Pause runs from the last time starttime was set: the previous mouse up, or Load for the
        ' first stroke.
        cv.Pause = Date.Now - starttime
        starttime = Date.Now
    End Sub

    Private Sub picSign_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picSign.MouseMove
        Try

        Dim myPen As New Pen(color, signWidth)
        ' MouseMove fires without a pressed button too, so only this guard decides whether a
        ' segment is drawn and recorded.
        If isdrawing Then
            gr.DrawLine(myPen, prev, e.Location)
            ' Only the segment start is stored here, so MouseUp must add the final point.
            cv.Coordinates.Add(prev)
            prev = e.Location
        End If
        myPen.Dispose()

        ' Redraws each finished curve by joining consecutive points. The stroke in progress is not
        ' in draw until MouseUp, and a one-point curve draws nothing because the inner loop ends
        ' at -1.
        For i As Integer = 0 To draw.Curves.Count - 1
            Dim c As Curve
            c = draw.Curves(i)
            Dim p As Pen = New Pen(c.Color, c.Width)
            For k As Integer = 0 To c.Coordinates.Count - 2
                gr.DrawLine(p, c.Coordinates(k), c.Coordinates(k + 1))
            Next
            p.Dispose()
        Next
        picSign.Image = bmp

        RaiseEvent ImageDrawn(Me, EventArgs.Empty)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub picSign_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picSign.MouseUp
        isdrawing = False
        ' Strokes through A, B, C store A and B during moves, and C here.
        cv.Coordinates.Add(prev)
        ' Duration spans mouse down to up, and resetting starttime makes the next Pause measure
        ' the gap between strokes.
        cv.Duration = Date.Now - starttime
        starttime = Date.Now
        draw.Curves.Add(cv)
    End Sub

    Private Sub SignAreaControl_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Init()
        starttime = Date.Now

    End Sub

    Private Sub btnClear_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClear.Click
        Init()

    End Sub

    Public Sub Init()

        cv = New Curve()
        draw = New Drawing()

        ' clear the panel after previous sign
        Dim oldBmp As Bitmap = bmp
        ' The old bitmap is disposed only after the new one is assigned, so picSign never shows a
        ' disposed image.
        If gr IsNot Nothing Then gr.Dispose()
        bmp = New Bitmap(picSign.Width, picSign.Height)
        gr = Graphics.FromImage(bmp)
        gr.Clear(Color.White)

        Dim p As New Pen(Brushes.LightGray, 2)
        p.DashStyle = DashStyle.Dash
        gr.DrawLine(p, New Point(picSign.Location.X, lblInfoText.Location.Y - 30), New Point(picSign.Location.X + picSign.Width, lblInfoText.Location.Y - 30))
        picSign.Image = bmp
        If oldBmp IsNot Nothing Then oldBmp.Dispose()



        ' Uses this location's screen settings, or a new settings object carrying only the
        ' LocationID when none match.
        Me._locationVisitorScreenSettings = VisitorApplication.Singleton.GlobalSettings.LocationVisitorScreen.Where(Function(l) l.LocationID = VisitorApplication.Singleton.LocalSettings.LocationId).FirstOrDefault
        If Me._locationVisitorScreenSettings Is Nothing Then
            Me._locationVisitorScreenSettings = New LocationVisitorScreenSettings
            Me._locationVisitorScreenSettings.LocationID = VisitorApplication.Singleton.LocalSettings.LocationId
        End If


        ' Keeps the default button color unless a color is configured.
        If Not Me._locationVisitorScreenSettings.ButtonColor.ActualColor = Nothing Then
            btnClear.BackColor = Me._locationVisitorScreenSettings.ButtonColor.ActualColor

        End If

    End Sub

    Public Property InfoText() As String
        Get
            Return lblInfoText.Text
        End Get
        Set(ByVal value As String)
            lblInfoText.Text = value
        End Set
    End Property

    Public Property ClearText() As String
        Get
            Return btnClear.Text
        End Get
        Set(ByVal value As String)
            btnClear.Text = value
        End Set
    End Property

    Private _globalSettings As SolveZoGlobalSettings
    Private _localSettings As SolveZoLocalSettings

    Private _locationVisitorScreenSettings As LocationVisitorScreenSettings

End Class
