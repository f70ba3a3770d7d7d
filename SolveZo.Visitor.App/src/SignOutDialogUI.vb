''' <summary>
''' The confirmation shown after a visitor signs out: who signed out, the company and the end of
''' the visit. It closes itself after the given delay.
''' </summary>
Public Class SignOutDialogUI
    Inherits Form

    Private ReadOnly _lblText As New Label With {.Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter, .Font = New Font("Microsoft Sans Serif", 18.0!)}
    Private WithEvents _closeTimer As New Timer

    Public Sub New()
        FormBorderStyle = FormBorderStyle.None
        StartPosition = FormStartPosition.CenterScreen
        ShowInTaskbar = False
        TopMost = True
        BackColor = Color.White
        ClientSize = New Size(520, 260)
        Controls.Add(_lblText)
    End Sub

    Public Sub ShowDialogWithTimeDelay(ByVal title As String, ByVal visitorName As String, ByVal company As String, ByVal validTo As String, ByVal validToText As String, ByVal delayMilliseconds As Integer)
        Text = title
        _lblText.Text = title & Environment.NewLine & Environment.NewLine & visitorName & Environment.NewLine & company & Environment.NewLine & validToText & " " & validTo
        _closeTimer.Interval = delayMilliseconds
        _closeTimer.Start()
        ShowDialog()
    End Sub

    Private Sub CloseTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles _closeTimer.Tick
        _closeTimer.Stop()
        DialogResult = DialogResult.OK
        Close()
    End Sub

End Class
