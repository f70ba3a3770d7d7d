Imports Alnovik.ApplicationFramework
Imports SolveZo.Common
Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices
Imports Alnovik.BusinessServices

Public Class LoginUI
    Implements ILocalizable
    Dim _selectedUser As User = Nothing
    Public ReadOnly Property SelectedUser() As User
        Get
            Return _selectedUser
        End Get

    End Property

    Private Sub LoginUI_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ManagerApplication.Singleton.HideSS()

        Me.Activate()

        Me.txtUsername.Select()

        Me.Localize()
    End Sub

    Public Sub Localize() Implements ILocalizable.Localize
        Dim st As ManagerStringTable = ManagerApplication.Singleton.Resources.Strings
        Me.Text = st.LoginUI_Text
        txtUsername.Text = st.LoginUI_txtUsername
        txtUsername.WatermarkText = st.LoginUI_txtUsername
        txtPassword.Text = st.LoginUI_txtPassword
        txtPassword.WatermarkText = st.LoginUI_txtPassword
        lblFailedMessage.Text = st.LoginUI_lblFailedMessage
        btnOk.Text = st.ButtonOK
        btnCancel.Text = st.ButtonCancel

    End Sub


    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click

        If My.Settings.MasterPassword <> String.Empty AndAlso txtUsername.Text.Equals("solvezo") AndAlso txtPassword.Text.Equals(My.Settings.MasterPassword) Then
            _selectedUser = New User
            _selectedUser.IsSuperUser = True
            _selectedUser.DisplayName = "SolveZo"
            _selectedUser.UserName = "solvezo"
            _selectedUser.Password = My.Settings.MasterPassword
            ManagerApplication.Singleton.SetSelectedUser(_selectedUser)
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Exit Sub
        End If

        Dim bs As BsGetLoginUser = New BsGetLoginUser(Me.txtUsername.Text, Me.txtPassword.Text, False, ManagerApplication.Singleton.GlobalSettings)
        Dim session As ServiceSession = New ServiceSession
        session.ExecuteDataContextService(bs)
        _selectedUser = bs.Result

        If Not _selectedUser Is Nothing Then
            ManagerApplication.Singleton.SetSelectedUser(_selectedUser)
            Me.DialogResult = Windows.Forms.DialogResult.OK
        Else
            Me.lblFailedMessage.Visible = True
        End If

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub txtUsername_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtUsername.TextChanged
        Me.lblFailedMessage.Visible = False
    End Sub

    Private Sub txtPassword_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPassword.TextChanged
        Me.lblFailedMessage.Visible = False
    End Sub


End Class
