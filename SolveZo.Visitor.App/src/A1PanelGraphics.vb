' Builds a rounded-rectangle outline where each corner is a quarter arc of diameter depth, and
' defines a category constant.
Imports System.Drawing.Drawing2D

Friend Class A1PanelGraphics

    Public Shared Function GetRoundPath(ByVal r As Rectangle, ByVal depth As Integer) As GraphicsPath
        Dim path As New GraphicsPath()
        ' Arcs go clockwise from the top-left at 180 degrees, and the path joins each arc to the
        ' next with a straight edge.
        path.AddArc(r.X, r.Y, depth, depth, 180, 90)
        path.AddArc(r.X + r.Width - depth, r.Y, depth, depth, 270, 90)
        path.AddArc(r.X + r.Width - depth, r.Y + r.Height - depth, depth, depth, 0, 90)
        path.AddArc(r.X, r.Y + r.Height - depth, depth, depth, 90, 90)
        path.AddLine(r.X, r.Y + r.Height - depth, r.X, r.Y + depth \ 2)
        Return path
    End Function

End Class

Friend Class A1PanelGlobals
    Public Const A1Category As String = "A1"
End Class
