' Draws a panel as a rounded group-box frame with an optional image and caption, all inside the
' background-paint step. RenderGroupBox clears to BackColor, draws the frame in the colour
' scheme's line colour, draws the image at the top-left, and then draws the caption over a strip
' filled with BackColor, so the frame line is hidden behind the text. Changing the text or the
' image invalidates the control so the whole box is redrawn.
Imports Alnovik.BusinessServices
Imports System.Drawing.Drawing2D

Public Class VisualGroupBox
    Inherits Panel

    ''' <summary>The text to show</summary>
    Public Property GroupText() As String
        Get
            Return Text
        End Get
        Set(ByVal value As String)
            Text = value
            Invalidate()
        End Set
    End Property

    ''' <summary>The image to show next to the text</summary>
    Public Property GroupImage() As Image
        Get
            Return _image
        End Get
        Set(ByVal value As Image)
            _image = value
            Invalidate()
        End Set
    End Property
    Private _image As Image

    Public Sub New()
        ' ResizeRedraw is needed because the frame size comes from the control size, so every
        ' resize must repaint the whole box.
        SetStyle(ControlStyles.UserPaint Or ControlStyles.ResizeRedraw, True)
    End Sub

    ''' <summary>
    ''' Left empty on purpose: RenderGroupBox in OnPaintBackground draws everything, and a normal
    ''' foreground paint would add nothing.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
    End Sub

    Protected Overrides Sub OnPaintBackground(ByVal e As System.Windows.Forms.PaintEventArgs)
        RenderGroupBox(Me, e.Graphics)
    End Sub

    Protected Overrides Sub OnTextChanged(ByVal e As System.EventArgs)
        MyBase.OnTextChanged(e)
        Invalidate()
    End Sub

    Public Shared Sub RenderGroupBox(ByVal gb As VisualGroupBox, ByVal gfx As Graphics)
        Dim clrs As VisualColorScheme = CommonApplication.Singleton.ColorScheme
        gfx.Clear(gb.BackColor)
        Dim pn As New Pen(clrs.GroupBoxLineColor, 2)
        ' The frame starts at y=7, so the caption strip drawn from y=0 covers its top edge. A
        ' 100x50 box gets a 95x40 frame.
        GraphicUtils.DrawRoundedRectangle(pn, New Rectangle(2, 7, gb.Width - 5, gb.Height - 10), 6, gfx)

        ' The caption starts 20 px from the left and moves right by the image width. A 16-px-wide
        ' image puts it at 36.
        Dim textLoc As Integer = 20
        If gb.GroupImage IsNot Nothing Then
            gfx.DrawImageUnscaled(gb.GroupImage, 0, 0)
            textLoc += gb.GroupImage.Width
        End If

        If gb.GroupText <> String.Empty Then
            Dim width As Integer = CType(gfx.MeasureString(gb.GroupText, gb.Font).Width, Integer)
            ' The strip is 6 px wider than the measured text, and the text is drawn at textLoc+3,
            ' leaving 3 px of background on each side.
            Dim rec As New Rectangle(textLoc, 0, width + 6, 30)

            Dim backBr As New SolidBrush(gb.BackColor)
            gfx.FillRectangle(backBr, rec)

            Dim textBr As New SolidBrush(clrs.ControlBorderColor)
            gfx.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAlias
            gfx.DrawString(gb.GroupText, gb.Font, textBr, textLoc + 3, 0)
            textBr.Dispose()
            backBr.Dispose()
        End If

        pn.Dispose()

    End Sub

End Class
