' Shows a message in a see-through window with a countdown, then closes itself with DialogResult
' OK when the count reaches zero. Show sets the text and count, displays the form and starts the
' timer. Each tick lowers the count and refreshes the label. The prompt panel paints a translucent
' white rounded rectangle whose outline comes from GetPath.
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms

Public Class VisitorNotLoggedInUI

    Private _waitSeconds As Integer = 5
    ''' <summary>
    ''' Word appended after the countdown number; it falls back to "sec" when left empty.
    ''' </summary>
    Friend _formCloseString As String = String.Empty


    Public Overloads Sub Show(ByVal promptText As String, Optional ByVal waitSeconds As Integer = 5)

        lblPromptText.Text = promptText
        _waitSeconds = waitSeconds


        If String.IsNullOrEmpty(_formCloseString) Then _formCloseString = "sec"

        ' With waitSeconds 5 and the default word, this reads "5 sec".
        lblFormCloseTime.Text = String.Format("{0} " & _formCloseString, _waitSeconds)
        MyBase.Show()
        Me.Refresh()
        CenterToScreen()

        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        ' The back color matches the transparency key, so the form's own background becomes
        ' see-through.
        Me.TransparencyKey = Color.LightBlue
        Me.BackColor = Color.LightBlue
        Application.DoEvents()
        frmCloseTimer.Start()

    End Sub


    Private Sub frmCloseTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles frmCloseTimer.Tick

        _waitSeconds -= 1

        lblFormCloseTime.Text = String.Format("{0} " & _formCloseString, _waitSeconds)

        ' Closes only when the count hits exactly zero, so a count of 5 closes on the fifth tick.
        If _waitSeconds = 0 Then

            frmCloseTimer.Stop()
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()


        End If

    End Sub

    Private Sub pnlPromptText_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnlPromptText.Paint

        Dim rad As Integer = 20

        Dim alpha As Integer = 125
        Dim backColor As Color = Color.White

        ' Sizes from the form's client area, inset one pixel per side: 300x200 becomes 298x198 at
        ' (1,1).
        Dim fillRect As Rectangle = Me.ClientRectangle
        fillRect.X += 1
        fillRect.Y += 1
        fillRect.Width -= 2
        fillRect.Height -= 2
        Using path As GraphicsPath = GetPath(fillRect, rad)
            Using fillBrush As Brush = New SolidBrush(Color.FromArgb(alpha, backColor))
                e.Graphics.FillPath(fillBrush, path)
            End Using
        End Using

    End Sub


    Protected Function GetPath(ByVal rc As Rectangle, ByVal r As Integer) As GraphicsPath

        Dim x As Integer = rc.X
        Dim y As Integer = rc.Y
        Dim w As Integer = rc.Width
        Dim h As Integer = rc.Height

        ' Turns the radius into an arc diameter, so 20 becomes 40.
        r <<= 1

        ' closed path
        Dim path As New GraphicsPath
        If r > 0 Then
            ' if ellipse is bigger than rect - ajust it
            If r > h Then r = h
            If r > w Then r = w

            ' Adds the four corner arcs clockwise from top-left; consecutive arcs are joined by
            ' straight edges.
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
