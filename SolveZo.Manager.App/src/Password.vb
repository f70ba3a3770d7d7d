Imports SolveZo.Common

''' <summary>
''' Asks for the administration password before a protected settings page opens.
''' </summary>
Public Class Password
    Inherits Form

    Private ReadOnly txtPassword As New TextBox With {.UseSystemPasswordChar = True, .Left = 12, .Top = 12, .Width = 260}
    Private ReadOnly lblFailedMessage As New Label With {.Left = 12, .Top = 40, .Width = 260, .ForeColor = Color.Red, .Visible = False}
    Private WithEvents btnOk As New Button With {.Left = 116, .Top = 66, .DialogResult = DialogResult.None}
    Private ReadOnly btnCancel As New Button With {.Left = 197, .Top = 66, .DialogResult = DialogResult.Cancel}
    Private _password As String
    Private _isAuthorized As Boolean

    Public Sub New()
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterParent
        MaximizeBox = False
        MinimizeBox = False
        ClientSize = New Size(284, 101)
        Controls.AddRange(New Control() {txtPassword, lblFailedMessage, btnOk, btnCancel})
        AcceptButton = btnOk
        CancelButton = btnCancel
        Dim st As ManagerStringTable = ManagerApplication.Singleton.Resources.Strings
        Text = st.LoginUI_txtPassword
        lblFailedMessage.Text = st.LoginUI_lblFailedMessage
        btnOk.Text = st.ButtonOK
        btnCancel.Text = st.ButtonCancel
    End Sub

    ''' <summary>
    ''' Shows the dialog; the user is authorized when the typed text equals the password.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal password As String) As DialogResult
        _password = password
        _isAuthorized = False
        Return ShowDialog()
    End Function

    Public Function IsAuthorized() As Boolean
        Return _isAuthorized
    End Function

    Private Sub btnOk_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOk.Click
        If txtPassword.Text = _password Then
            _isAuthorized = True
            DialogResult = DialogResult.OK
        Else
            lblFailedMessage.Visible = True
            txtPassword.SelectAll()
        End If
    End Sub

End Class
