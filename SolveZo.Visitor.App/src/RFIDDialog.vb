Imports SolveZo.BusinessObjects
''' <summary>
''' Shows the visitor the code of the card just read on the Bewator RFID reader; the code goes with
''' the next sign-in. OK closes it.
''' </summary>
Public Class RFIDDialog
    Inherits Form

    Private ReadOnly _lblHeader As New Label With {.Dock = DockStyle.Top, .Height = 60, .TextAlign = ContentAlignment.MiddleCenter, .Font = New Font("Microsoft Sans Serif", 20.0!, FontStyle.Bold)}
    Private ReadOnly _lblCode As New Label With {.Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter, .Font = New Font("Microsoft Sans Serif", 18.0!)}
    Private ReadOnly _btnOk As New Alnovik.ApplicationFramework.VisualButton With {.Dock = DockStyle.Bottom, .Height = 60, .Text = "OK", .DialogResult = DialogResult.OK}

    Public Sub New()
        FormBorderStyle = FormBorderStyle.None
        StartPosition = FormStartPosition.CenterScreen
        TopMost = True
        BackColor = Color.White
        ClientSize = New Size(520, 260)
        Controls.Add(_lblCode)
        Controls.Add(_lblHeader)
        Controls.Add(_btnOk)
        AcceptButton = _btnOk
    End Sub

    Public Sub SetText(ByVal rfidId As String)
        _lblCode.Text = rfidId
    End Sub

    Public Overloads Function ShowDialog(ByVal language As VisitorLanguage) As DialogResult
        _lblHeader.Text = language.GetElementValue("Card activation")
        If Visible Then Return DialogResult.None
        Return MyBase.ShowDialog()
    End Function

End Class
