' ToolStripRenderer that paints strips and their items from the application colour scheme. The
' strip background uses the same diagonal side-panel gradient as VisualPanel, and the strip border
' uses the shared DrawBorder. Overflow, drop-down, menu-item and button backgrounds all go through
' one helper that highlights only the selected item. Separators are drawn as two adjacent lines in
' the two side-panel colours. Each override calls the base renderer first and then paints over its
' result.
Imports System.Drawing.Drawing2D
Imports Alnovik.BusinessServices

Public Class VisualToolStripRenderer
    Inherits ToolStripRenderer

    Protected Overrides Sub OnRenderOverflowButtonBackground(ByVal e As System.Windows.Forms.ToolStripItemRenderEventArgs)
        MyBase.OnRenderOverflowButtonBackground(e)
        RenderGenericItemBackground(e)
    End Sub

    Protected Overrides Sub OnRenderDropDownButtonBackground(ByVal e As System.Windows.Forms.ToolStripItemRenderEventArgs)
        MyBase.OnRenderDropDownButtonBackground(e)
        RenderGenericItemBackground(e)
    End Sub

    Protected Overrides Sub OnRenderMenuItemBackground(ByVal e As System.Windows.Forms.ToolStripItemRenderEventArgs)
        MyBase.OnRenderMenuItemBackground(e)
        RenderGenericItemBackground(e)
    End Sub

    Protected Overrides Sub OnRenderToolStripBorder(ByVal e As System.Windows.Forms.ToolStripRenderEventArgs)
        MyBase.OnRenderToolStripBorder(e)
        VisualControlUtils.DrawBorder(e.ToolStrip.Width, e.ToolStrip.Height, e.Graphics)
    End Sub

    Protected Overrides Sub OnRenderToolStripBackground(ByVal e As System.Windows.Forms.ToolStripRenderEventArgs)
        MyBase.OnRenderToolStripBackground(e)

        Dim s As VisualColorScheme = CommonApplication.Singleton.ColorScheme

        ' The gradient rectangle sits at the origin with the size of AffectedBounds, and the fill
        ' reuses the brush's own rectangle so the two always match.
        Using br As New LinearGradientBrush(New Rectangle(0, 0, e.AffectedBounds.Width, e.AffectedBounds.Height), s.SidePanelTopLeftColor, s.SidePanelBottomRightColor, LinearGradientMode.ForwardDiagonal)
            e.Graphics.FillRectangle(br, br.Rectangle)
        End Using

    End Sub

    Protected Overrides Sub OnRenderButtonBackground(ByVal e As System.Windows.Forms.ToolStripItemRenderEventArgs)
        MyBase.OnRenderButtonBackground(e)
        RenderGenericItemBackground(e)
    End Sub

    Private Sub RenderGenericItemBackground(ByVal e As System.Windows.Forms.ToolStripItemRenderEventArgs)
        Dim s As VisualColorScheme = CommonApplication.Singleton.ColorScheme
        ' Width-1 keeps the right edge of DrawRectangle inside the item. Inflate(0,-2) trims 2 px
        ' from the top and the bottom, so a 24-px-high item gets a rectangle at y=2 that is 20 px
        ' high.
        Dim rec As New Rectangle(0, 0, e.Item.Width - 1, e.Item.Height)
        rec.Inflate(0, -2)

        ' Items that are not selected get nothing beyond the base rendering.
        If e.Item.Selected Then
            Using br As New SolidBrush(s.ToolbarItemBackColor)
                e.Graphics.FillRectangle(br, rec)
            End Using

            Using pn As New Pen(s.ControlBorderColor)
                e.Graphics.DrawRectangle(pn, rec)
            End Using

            ' A checked button gets the check colour filled over both the highlight and the border
            ' just drawn. This happens only while it is also selected.
            If TypeOf e.Item Is ToolStripButton Then
                Dim b As ToolStripButton = CType(e.Item, ToolStripButton)
                If b.Checked Then
                    Using br As New SolidBrush(s.ToolbarItemCheckBackColor)
                        e.Graphics.FillRectangle(br, rec)
                    End Using
                End If
            End If

        End If
    End Sub

    Protected Overrides Sub OnRenderSeparator(ByVal e As System.Windows.Forms.ToolStripSeparatorRenderEventArgs)
        MyBase.OnRenderSeparator(e)
        Dim s As VisualColorScheme = CommonApplication.Singleton.ColorScheme
        ' Menus get horizontal separator lines, and toolbars get vertical ones.
        Dim menu As Boolean = (TypeOf e.ToolStrip Is ContextMenuStrip OrElse TypeOf e.ToolStrip Is MenuStrip)

        Using pn As New Pen(s.SidePanelBottomRightColor)
            If menu Then
                ' The menu line starts at x=28 and runs at half the item height, with the light
                ' line one pixel below it. A 9-px-high item gives lines at y=4 and y=5.
                e.Graphics.DrawLine(pn, 28, e.Item.Height \ 2, e.Item.Width, e.Item.Height \ 2)
            Else
                ' The toolbar separator is a dark line at x=0 and a light line at x=1, each
                ' running from y=2 to Height-4.
                e.Graphics.DrawLine(pn, 0, 2, 0, e.Item.Height - 4)
            End If
        End Using

        Using pn As New Pen(s.SidePanelTopLeftColor)
            If menu Then
                e.Graphics.DrawLine(pn, 28, (e.Item.Height \ 2) + 1, e.Item.Width, (e.Item.Height \ 2) + 1)
            Else
                e.Graphics.DrawLine(pn, 1, 2, 1, e.Item.Height - 4)
            End If
        End Using

    End Sub

End Class
