' Provides a modal dialog for editing the TRIO connection settings held by a settings object
' passed in by the caller. The constructor stores that object, and the Load handler sets the
' captions through Localize. ShowDialog copies the stored values into the text boxes before it
' shows the form. The boxes are written back only on an OK result, through UpdateInformation,
' while the test button writes them straight away and asks for an access token to report success
' or failure.
Imports SolveZo.Common
Imports SolveZo.BusinessObjects

Public Class TrioConnectionUI
    Private _localSettings As SolveZoLocalSettings
    Public Sub New(ByRef LocalSettings As SolveZoLocalSettings)
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        _localSettings = LocalSettings
    End Sub
    ''' <summary>
    ''' Called from the Load handler, so captions come from the application string table each time
    ''' the form loads.
    ''' </summary>
    Public Sub Localize()
        Dim strings As ManagerStringTable
        strings = ManagerApplication.Singleton.Resources.Strings
        hdrTop.InfoHeaderText = strings.TrioConnectionUI_hdrTopInfoHeaderText
        Me.Text = strings.TrioConnectionUI_hdrTopInfoText
        lblApiUrl.Text = strings.TrioConnectionUI_ApiUrlLabelText
        lblUsername.Text = strings.TrioConnectionUI_UsernameopentimesLabeltext
        lblPassword.Text = strings.TrioConnectionUI_PasswordLabeltext
        lblApiKey.Text = strings.TrioConnectionUI_Apikeytext
        lblcontactcenterID.Text = strings.TrioConnectionUI_ContactcenterIDtext
        lblServiceID.Text = strings.TrioConnectionUI_ServiceIDtext
        lblName.Text = strings.TrioConnectionUI_Nametext
        cmdTestConnection.Text = strings.TrioConnectionUI_TestConnectiontext
        btnOk.Text = strings.ButtonOK
        btnCancel.Text = strings.ButtonCancel
        strings = Nothing
    End Sub

    ''' <summary>
    ''' Hides the base ShowDialog to return True only when OK was pressed and the edited values were
    ''' stored, otherwise False.
    ''' </summary>
    Public Overloads Function ShowDialog() As Boolean
        txtApiUrl.Text = _localSettings.TRIOConnectionsetting.ApiUrl
        txtUsername.Text = _localSettings.TRIOConnectionsetting.Username
        txtPassword.Text = _localSettings.TRIOConnectionsetting.Password
        txtApiKey.Text = _localSettings.TRIOConnectionsetting.ApiKey
        txtcontactcenterID.Text = _localSettings.TRIOConnectionsetting.ContactcenterID
        txtserviceID.Text = _localSettings.TRIOConnectionsetting.ServiceID
        txtName.Text = _localSettings.TRIOConnectionsetting.Name
        ' The base call blocks until the form closes; any result other than OK leaves the stored
        ' values alone unless a connection test has already written them.
        If MyBase.ShowDialog() = Windows.Forms.DialogResult.OK Then
            UpdateInformation()
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Copies each text box back into the matching connection field, mirroring how ShowDialog
    ''' loaded them.
    ''' </summary>
    Private Sub UpdateInformation()
        With _localSettings.TRIOConnectionsetting
            .ApiUrl = txtApiUrl.Text
            .Username = txtUsername.Text
            .Password = txtPassword.Text
            .ApiKey = txtApiKey.Text
            .ContactcenterID = txtcontactcenterID.Text
            .ServiceID = txtserviceID.Text
            .Name = txtName.Text
        End With
    End Sub
   
    Private Sub btnOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOk.Click
        ' Setting OK here is what makes the base ShowDialog return OK and trigger the save.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub TrioConnectionUI_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Localize()
    End Sub

    Private Sub cmdTestConnection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTestConnection.Click
        ' The test must use the values currently typed, so it writes them into the settings first;
        ' these writes remain even if the dialog is later cancelled.
        With _localSettings.TRIOConnectionsetting
            .ApiUrl = txtApiUrl.Text
            .Username = txtUsername.Text
            .Password = txtPassword.Text
            .ApiKey = txtApiKey.Text
            .ContactcenterID = txtcontactcenterID.Text
            .ServiceID = txtserviceID.Text
            .Name = txtName.Text
        End With
        Dim trioresponse As String = String.Empty
        trioresponse = _localSettings.TRIOConnectionsetting.GetAccessTokenTrio()
        ' Success needs a non-empty response that does not begin with "Error"; for example "Error:
        ' timeout" fails and is shown after the fail text.
        If trioresponse <> String.Empty AndAlso Not trioresponse.StartsWith("Error") Then
            Dim settingsOkMessage As String
            ' Any literal backslash-n sequence in the resource text becomes a real line break.
            settingsOkMessage = ManagerApplication.Singleton.Resources.Strings.ImportWebApiSettingUI_ResponseOk.Replace("\n", Environment.NewLine)
            ManagerApplication.Singleton.Resources.ShowMessage(settingsOkMessage, "TRIO CONNECTION")
        Else
            Dim settingsFailMessage As String
            ' Two CR-LF pairs leave a blank line between the fail text and the raw response, which
            ' may itself be empty.
            settingsFailMessage = ManagerApplication.Singleton.Resources.Strings.ImportWebApiSettingUI_ResponseFail.Replace("\n", Environment.NewLine) & vbCr & vbLf & vbCr & vbLf & trioresponse
            ManagerApplication.Singleton.Resources.ShowMessage(settingsFailMessage, "TRIO CONNECTION Alert")
        End If
    End Sub
End Class
