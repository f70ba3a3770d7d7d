' Draws an image centred in a control that never paints its own background. Each change of
' picture, position or size recreates the window handle, which rebuilds the window with the style
' from CreateParams and repaints it.
Imports System.Drawing.Drawing2D
Imports System.Drawing
Imports System.Windows.Forms.VisualStyles
Imports System.ComponentModel
Imports System.Windows.Forms
Public Class TransparentPictureBox
    Inherits Control
    Private _pic As Image = Nothing

    Public Property Picture() As Image
        Get
            Return _pic
        End Get
        Set(ByVal value As Image)
            _pic = value
            RecreateHandle()
        End Set
    End Property


    Protected Overrides ReadOnly Property CreateParams() As CreateParams
        Get
            Dim prms As CreateParams = MyBase.CreateParams
            ' ORs 32 into the extended window style and keeps the base flags.
            prms.ExStyle = prms.ExStyle Or 32
            Return prms
        End Get
    End Property

    Protected Overrides Sub OnMove(ByVal e As EventArgs)
        MyBase.OnMove(e)
        RecreateHandle()
    End Sub

    Protected Overrides Sub OnSizeChanged(ByVal e As EventArgs)
        MyBase.OnSizeChanged(e)
        RecreateHandle()
    End Sub

    Protected Overrides Sub OnPaint(ByVal pe As PaintEventArgs)
        If _pic IsNot Nothing Then
            ' Integer division centres the image: a width of 100 and an image width of 40 give x =
            ' 50 - 20 = 30. A larger image gets a negative offset and is clipped on both sides.
            pe.Graphics.DrawImage(_pic, Width \ 2 - _pic.Width \ 2, Height \ 2 - _pic.Height \ 2)
        Else
            MyBase.OnPaint(pe)
        End If
    End Sub

    ''' <summary>
    ''' Left empty, so no background fill is drawn.
    ''' </summary>
    Protected Overrides Sub OnPaintBackground(ByVal pevent As PaintEventArgs)

    End Sub
End Class
