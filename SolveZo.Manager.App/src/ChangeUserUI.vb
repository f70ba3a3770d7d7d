Imports SolveZo.Common
Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices
Imports Alnovik.BusinessServices
Imports Alnovik.ApplicationFramework

Public Class ChangeUserUI
    Implements ILocalizable

    Private _selectedUser As User = Nothing
    Private Sub ChangeUserUI_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'Silently hide SS process
        ManagerApplication.Singleton.HideSS()

        Activate()
        txtUsername.Select()
        Localize()
    End Sub

    ''' <summary>
    ''' Method that perform localization of UI
    ''' </summary>
    Public Sub Localize() Implements ILocalizable.Localize
        Dim strings As ManagerStringTable = ManagerApplication.Singleton.Resources.Strings

        Text = strings.ChangeUserUI_Text

        'Label
        lblChangeUserHeader.Text = strings.ChangeUserUI_Text
        lblChangeUserInfo.Text = strings.ChangeUserUI_lblChangeUserInfo
        lblUsername.Text = strings.LoginUI_txtUsername
        lblPassword.Text = strings.LoginUI_txtPassword
        lblFailedMessage.Text = strings.LoginUI_lblFailedMessage

        'Button
        btnOk.Text = strings.ButtonOK
        btnCancel.Text = strings.ButtonCancel

        strings = Nothing
    End Sub

    ''' <summary>
    ''' Method that will be executed when OK button is clicked
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOk.Click

        If My.Settings.MasterPassword <> String.Empty AndAlso txtUsername.Text = "solvezo" AndAlso txtPassword.Text = My.Settings.MasterPassword Then
            _selectedUser = New User()
            _selectedUser.IsSuperUser = True
            _selectedUser.DisplayName = "SolveZo"
            _selectedUser.UserName = "solvezo"
            _selectedUser.Password = My.Settings.MasterPassword
            ManagerApplication.Singleton.SetSelectedUser(_selectedUser)
            ManagerApplication.Singleton.MainForm.ChangeUser()
            DialogResult = Windows.Forms.DialogResult.OK
            Exit Sub
        End If

        Dim bsgetUser As New BsGetLoginUser(txtUsername.Text, txtPassword.Text, False, ManagerApplication.Singleton.GlobalSettings)
        Dim ss As New ServiceSession()
        ss.ExecuteDataContextService(bsgetUser)
        _selectedUser = bsgetUser.Result

        If Not _selectedUser Is Nothing Then
            ManagerApplication.Singleton.SetSelectedUser(_selectedUser)
            ManagerApplication.Singleton.MainForm.ChangeUser()
            DialogResult = Windows.Forms.DialogResult.OK
        Else
            lblFailedMessage.Visible = True
        End If
    End Sub

    Public ReadOnly Property SelectedUser() As User
        Get
            Return _selectedUser
        End Get
    End Property
    ''' <summary>
    ''' Method that will be executed when cancel button is clicked
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        DialogResult = DialogResult.Cancel
        Close()
    End Sub


    Private Sub txtUsername_TextChanged(sender As Object, e As EventArgs) Handles txtUsername.TextChanged
        lblFailedMessage.Visible = False
    End Sub

    Private Sub txtPassword_TextChanged(sender As Object, e As EventArgs) Handles txtPassword.TextChanged
        lblFailedMessage.Visible = False
    End Sub
End Class
