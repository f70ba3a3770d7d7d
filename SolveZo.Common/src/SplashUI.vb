''' <summary>
''' The start screen shown while a program loads: the brand and the program's splash text.
''' </summary>
Friend Class SplashUI
    Inherits Form

    Public Sub New(ByVal brandName As String, ByVal status As String)
        FormBorderStyle = FormBorderStyle.None
        StartPosition = FormStartPosition.CenterScreen
        ShowInTaskbar = False
        BackColor = Color.White
        Size = New Size(400, 160)
        Controls.Add(New Label With {.Text = status, .Dock = DockStyle.Bottom, .Height = 40, .TextAlign = ContentAlignment.MiddleCenter})
        Controls.Add(New Label With {.Text = brandName, .Dock = DockStyle.Fill, .Font = New Font("Arial", 24, FontStyle.Bold), .TextAlign = ContentAlignment.MiddleCenter})
    End Sub

End Class
