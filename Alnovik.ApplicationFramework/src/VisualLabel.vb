Imports System.Windows.Forms.Design


Public Class VisualLabel
    Inherits Label

    Dim _textLeft As Integer = 0
    ''' <summary>
    ''' Gets or sets the real start of the displayed text. Use this to place other elements near the text
    ''' </summary>
    Public Property TextLeft() As Integer
        Get
            Return _textLeft
        End Get
        Set(ByVal value As Integer)
            If value <> _textLeft Then
                _textLeft = value
                Me.Invalidate()
            End If
        End Set
    End Property

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        ' TextAlign is not used here, and because MyBase.OnPaint is skipped, Paint event handlers
        ' never run.
        Dim fmt As TextFormatFlags = GetTextFormatFlags()

        ' The text starts at TextLeft and keeps the right edge; e.g. Width 100 and TextLeft 20
        ' give x 20 and width 80.
        Dim theRect As Rectangle = New Rectangle(_textLeft, 0, Me.Width - _textLeft, Me.Height)

        If Me.Enabled Then
            TextRenderer.DrawText(e.Graphics, Text, Me.Font, theRect, Me.ForeColor, fmt)
        Else
            ' Disabled text ignores the format flags and is drawn centered horizontally and
            ' aligned to the top.
            Dim strngFormat As StringFormat = New StringFormat()
            strngFormat.Alignment = StringAlignment.Center
            strngFormat.LineAlignment = StringAlignment.Near
            ControlPaint.DrawStringDisabled(e.Graphics, Text, Me.Font, Me.BackColor, theRect, strngFormat)
        End If
    End Sub


    ''' <summary>
    ''' Gets the text positioning format
    ''' </summary>
    Private Function GetTextFormatFlags() As TextFormatFlags
        ' NoPadding stops TextRenderer from adding side padding, so the text starts exactly at
        ' TextLeft.
        Dim fmt As TextFormatFlags = TextFormatFlags.VerticalCenter Or TextFormatFlags.NoPadding
        Return fmt
    End Function
End Class
