' A modal dialog for editing a router's connection settings: address, port, credentials, generated
' name and password lengths, optional token parameters, and per-command request texts. ShowDialog
' localizes the form, fills the two lists, copies the router's values into the controls, and
' writes them back only when OK closes the dialog. The request-command editors are different: they
' write straight into the router on every change, whatever button later closes the dialog. The
' connection test first pushes the current field values into the router, then runs a live test and
' reports the result.
Imports SolveZo.BusinessObjects
Imports SolveZo.Common


Public Class EditWiFiConnection
    Implements Alnovik.ApplicationFramework.ILocalizable

    Private _router As SolveZo.BusinessObjects.Router
    ''' <summary>
    ''' Holds the localized header so ShowObject can append the router name to it without reading
    ''' the resources again.
    ''' </summary>
    Private _infoTextheader As String = String.Empty

    ''' <summary>
    ''' The order matters. Localize must set the header before ShowObject uses it. _router must be
    ''' set and the command list filled before ShowObject selects index 0, because that selection
    ''' runs the handlers that read and write _router.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal owner As IWin32Window, ByVal router As SolveZo.BusinessObjects.Router) As Boolean

        Localize()
        _router = router

        FillCommands()
        FillGrantType()
        ShowObject()

        ' Any result other than OK, such as Cancel or closing the window, skips UpdateObject.
        ' Request-command edits and any connection test have already changed the router by then.
        If MyBase.ShowDialog(owner) = System.Windows.Forms.DialogResult.OK Then
            UpdateObject()
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' The item order must match the indexes 0, 1 and 2 that btnDefaultSyntax_Click uses: Login,
    ''' Logout, then Update.
    ''' </summary>
    Private Sub FillCommands()

        cmbCommands.Items.Add(New DisplayCommand(RequestCommandType.LoginSession, "Login"))
        cmbCommands.Items.Add(New DisplayCommand(RequestCommandType.LogoutSession, "Logout"))
        cmbCommands.Items.Add(New DisplayCommand(RequestCommandType.Update, "Update"))

    End Sub

    Private Sub FillGrantType()

        cbGrantType.Items.Add("client_credentials")
        cbGrantType.Items.Add("password")
        cbGrantType.Items.Add("refresh_token")

    End Sub


    Public Sub Localize() Implements Alnovik.ApplicationFramework.ILocalizable.Localize

        Dim str As ManagerStringTable = ManagerApplication.Singleton.Resources.Strings

        btnOK.Text = str.ButtonOK
        btnCancel.Text = str.ButtonCancel

        lblWiFiPassword.Text = str.EditWiFiConnection_lblWiFiPassword
        lblWiFiUserName.Text = str.EditWiFiConnection_lblWiFiUserName
        lblWiFiIpadress.Text = str.EditWiFiConnection_lblWiFiIpadress
        _infoTextheader = str.EditWiFiConnection_lblInfoTextHeader
        lblInfoTextHeader.Text = _infoTextheader

        Me.Text = str.GeneralGlobalSettingsUI_btnWIFIEdit
        cmdTestConnection.Text = str.EditWiFiConnection_cmdTestConnection

        str = Nothing

    End Sub

#Region "Show And UpdateObject"

    Private Sub ShowObject()

        ' The header becomes, for example, the localized header text followed by a space and the
        ' router name.
        lblInfoTextHeader.Text = _infoTextheader & " " & _router.Name
        txtIpadress.Text = _router.Connection.IPAdress
        txtPort.Text = _router.Connection.Port.ToString
        ' A blank or whitespace-only stored address is replaced by the router's default connection
        ' syntax, so the field is not left empty.
        If String.IsNullOrEmpty(txtIpadress.Text.Trim) Then
            txtIpadress.Text = _router.DefaultConnectionSyntax
        End If
        txtPassword.Text = _router.Connection.PassWord
        txtUserName.Text = _router.Connection.UserName
        ' Selecting the first command raises SelectedIndexChanged, which loads that command's text
        ' and active flag. Loading the text raises TextChanged, so the command is written back to
        ' the router trimmed and with #NEWLINE# markers.
        cmbCommands.SelectedIndex = 0

        ' A NumericUpDown throws if the stored length lies outside the control's minimum and
        ' maximum.
        numPasswordLength.Value = _router.Connection.GeneratedPasswordLength
        numUsernameLength.Value = _router.Connection.GeneratedUserNameLength

        If _router.IsShowTokenParameter Then
            cbGrantType.Text = _router.Connection.granttype
            txtClientId.Text = _router.Connection.clientid
            txtClientSecret.Text = _router.Connection.clientsecret
        End If
        cmdTestConnection.Visible = _router.IsTestConnectionView
        lblRequestCommand.Visible = _router.IsRequestCommandView
        txtRequestCommand.Visible = _router.IsRequestCommandView

        cmbCommands.Visible = _router.IsRequestCommandView
        chkActive.Visible = _router.IsRequestCommandView
        btnDefaultSyntax.Visible = _router.IsRequestCommandView

        lblWiFiIpadress.Visible = _router.IsConnectionView
        lblWiFiPassword.Visible = _router.IsConnectionView
        lblWiFiUserName.Visible = _router.IsConnectionView

        txtIpadress.Visible = _router.IsConnectionView
        txtPassword.Visible = _router.IsConnectionView
        txtUserName.Visible = _router.IsConnectionView

        lblClientId.Visible = _router.IsShowTokenParameter
        txtClientId.Visible = _router.IsShowTokenParameter
        lblClientSecret.Visible = _router.IsShowTokenParameter
        txtClientSecret.Visible = _router.IsShowTokenParameter
        lblGrantType.Visible = _router.IsShowTokenParameter
        cbGrantType.Visible = _router.IsShowTokenParameter

        ' When the request-command controls are hidden, the form is made 200 pixels shorter so no
        ' empty space is left where they were.
        If Not _router.IsRequestCommandView Then
            Me.Height = Me.Height - 200
        End If



    End Sub

    Private Sub UpdateObject()

        _router.Connection.IPAdress = txtIpadress.Text.Trim
        ' A blank or non-numeric port falls back to 23, the default port of a router connection.
        Dim port As Integer
        _router.Connection.Port = If(Integer.TryParse(txtPort.Text.Trim, port), port, 23)
        _router.Connection.UserName = txtUserName.Text.Trim
        _router.Connection.PassWord = txtPassword.Text.Trim
        _router.Connection.GeneratedUserNameLength = Convert.ToInt32(numUsernameLength.Value)
        _router.Connection.GeneratedPasswordLength = Convert.ToInt32(numPasswordLength.Value)
        If _router.IsShowTokenParameter Then
            ' The grant type is saved only when an item from the list is selected. Other text
            ' typed into the box does not reach the router.
            If cbGrantType.SelectedItem IsNot Nothing Then
                _router.Connection.granttype = cbGrantType.Text
            End If
            ' Scope is cleared on every save while token parameters are shown. Empty client id or
            ' secret fields keep the stored values, so the dialog cannot clear them.
            _router.Connection.scope = String.Empty
            If txtClientId.Text <> String.Empty Then
                _router.Connection.clientid = txtClientId.Text
            End If
            If txtClientSecret.Text <> String.Empty Then
                _router.Connection.clientsecret = txtClientSecret.Text
            End If
        End If

    End Sub

#End Region

#Region "Test Connection"

    Private Sub cmdTestConnection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTestConnection.Click

        ' The test runs against the values on screen, so they are written into the router first.
        ' That write stays in place even if the dialog is later cancelled.
        UpdateObject()
        Dim response As RouterResponse = _router.TestConnection(ManagerApplication.Singleton.GlobalSettings)
        If response.IsSuccess Then
            ' The resource strings hold a literal backslash-n sequence, which is turned into a
            ' real line break here. The same is done for the response fields.
            Dim message As String = ManagerApplication.Singleton.Resources.Strings.EditWiFiConnection_cmdTestConnectionOK.Replace("\n", Environment.NewLine)
            If response.UserName <> String.Empty Then
                message = message & "UserName : " & response.UserName.Replace("\n", Environment.NewLine) & Environment.NewLine & Environment.NewLine
            End If
            If response.Password <> String.Empty Then
                message = message & "Password : " & response.Password.Replace("\n", Environment.NewLine)
            End If
            ManagerApplication.Singleton.Resources.ShowMessage(message, "Test:" & _router.Name)
        Else
            Dim message As String = ManagerApplication.Singleton.Resources.Strings.EditWiFiConnection_cmdTestConnectionFAIL.Replace("\n", Environment.NewLine)
            ' On failure the router's error message is appended straight after the localized
            ' failure text.
            ManagerApplication.Singleton.Resources.ShowMessage(message & response.ErrorMessage.Replace("\n", Environment.NewLine), "Test:" & _router.Name)
        End If

    End Sub

#End Region

#Region "Some eventhandlers"

    Private Sub EditWiFiConnection_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter moves focus to the next tab stop, wrapping around and including nested
            ' controls, instead of confirming the dialog.
            Me.SelectNextControl(Me.ActiveControl, True, True, True, False)
        End If
    End Sub

    Private Sub cmbCommands_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbCommands.SelectedIndexChanged

        If cmbCommands.SelectedItem IsNot Nothing Then
            ' The stored command text uses #NEWLINE# markers. They are expanded into real line
            ' breaks for the multi-line editor, and txtRequestCommand_TextChanged reverses this
            ' when saving.
            txtRequestCommand.Text = _router.RequestCommand(CType(cmbCommands.SelectedItem, DisplayCommand).Type).Replace("#NEWLINE#", Environment.NewLine)
            chkActive.Checked = _router.IsActiveRequestCommand(CType(cmbCommands.SelectedItem, DisplayCommand).Type)
        End If

    End Sub

    Private Sub txtRequestCommand_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRequestCommand.TextChanged

        ' Every keystroke saves the command under the selected type. This relies on cmbCommands
        ' having a selection, which ShowObject sets before the editor can change.
        _router.SetRequestCommand(CType(cmbCommands.SelectedItem, DisplayCommand).Type, txtRequestCommand.Text.Trim.Replace(Environment.NewLine, "#NEWLINE#"))

    End Sub

    Private Sub chkActive_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkActive.CheckedChanged

        _router.SetIsActivetRequestCommand(CType(cmbCommands.SelectedItem, DisplayCommand).Type, chkActive.Checked)

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
    End Sub

    Private Sub btnDefaultSyntax_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDefaultSyntax.Click

        Dim defaultSyntax As String = String.Empty
        ' The case numbers are positions in cmbCommands as filled by FillCommands. Setting the
        ' editor text below fires TextChanged, which saves the default into the router.
        Select Case cmbCommands.SelectedIndex
            Case 0
                defaultSyntax = _router.DefaultTextRequestCommand.Replace("#NEWLINE#", Environment.NewLine)
            Case 1
                defaultSyntax = _router.DefaultTextRequestCommandLogout.Replace("#NEWLINE#", Environment.NewLine)
            Case 2
                defaultSyntax = _router.DefaultTextRequestCommandUpdate.Replace("#NEWLINE#", Environment.NewLine)
        End Select
        ' When there is no selection (index -1) or the chosen default is empty, the login default
        ' is used instead.
        If defaultSyntax = String.Empty Then
            txtRequestCommand.Text = _router.DefaultTextRequestCommand.Replace("#NEWLINE#", Environment.NewLine)
        Else
            txtRequestCommand.Text = defaultSyntax
        End If

    End Sub

#End Region

    ''' <summary>
    ''' The combo box shows ToString, so users see the display text while handlers read the command
    ''' type through Type.
    ''' </summary>
    Public Class DisplayCommand

        Public Type As RequestCommandType
        Private _displayText As String = String.Empty

        Public Overrides Function ToString() As String
            Return _displayText
        End Function

        Public Sub New(ByVal commandType As RequestCommandType, ByVal displayText As String)
            Type = commandType
            _displayText = displayText
        End Sub

    End Class

End Class
