' Edits the cloud company settings held inside a shared global settings object and saves them to
' the cloud through CloudManager. On load the form localizes its labels, copies the settings into
' its controls, and locks the Cloud ID once the account is reserved. SyncControl enables or
' disables dependent options from their parent checkboxes, and SyncButtons enables OK only while
' the required fields are filled and the email is valid. On OK, UpdateSettings writes the controls
' back into the same settings object before the save. Only a successful save applies the global
' settings and restarts cloud sync.
Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices
Imports Alnovik.ApplicationFramework

Public Class EditCloudSettingsUI
    Implements ILocalizable

#Region "Members"

    ''' <summary>
    ''' The settings object supplied by the caller; it is edited in place, and ShowSettings
    ''' dereferences it, so it must be set before the form loads.
    ''' </summary>
    Private _GlobalSettings As SolveZoGlobalSettings

#End Region

#Region "Properties"

    Public Property GlobalSettings() As SolveZoGlobalSettings
        Get
            Return _GlobalSettings
        End Get
        Set(ByVal value As SolveZoGlobalSettings)
            _GlobalSettings = value
        End Set
    End Property

#End Region

#Region "Local Methods"

    ''' <summary>
    ''' Takes every caption from the manager's string table, so this must run before the form is
    ''' shown, as the Load handler does.
    ''' </summary>
    Public Sub Localize() Implements ILocalizable.Localize
        ' Labels
        Dim strings As SolveZo.Common.ManagerStringTable = ManagerApplication.Singleton.Resources.Strings

        hdrTop.InfoHeaderText = strings.CloudSettingsUI_InfoHeaderText
        hdrTop.InfoText = strings.CloudSettingsUI_InfoText

        lblCloudSettings.Text = strings.CloudSettingsUI_lblCloudSettings
        lblCloudID.Text = strings.CloudSettingsUI_lblCloudID
        lblCompanyName.Text = strings.CloudSettingsUI_lblCompanyName
        lblContactPerson.Text = strings.CloudSettingsUI_lblContactPerson
        lblContactEmail.Text = strings.CloudSettingsUI_lblContactEmail

        lblSMSServiceSettings.Text = strings.CloudSettingsUI_lblSMSServiceSettings
        chkSMSServiceOn.Text = strings.CloudSettingsUI_chkSMSServiceOn
        lblSenderName.Text = strings.CloudSettingsUI_lblSenderName
        chkHostReplyOn.Text = strings.CloudSettingsUI_chkHostReplyOn
        chkVisitorReplyOn.Text = strings.CloudSettingsUI_chkVisitorReplyOn
        chkSyncSMSConversationOn.Text = strings.CloudSettingsUI_chkSyncSMSConversationOn

        lblMobileAppSettings.Text = strings.CloudSettingsUI_lblMobileAppSettings
        chkActivateMobileAppConnection.Text = strings.CloudSettingsUI_chkActivateMobileAppConnection
        chkSaveEmergencyListAtCloudOn.Text = strings.CloudSettingsUI_chkSaveEmergencyListAtCloudOn

        chkAutoFillSmsSetting.Text = strings.CloudSettingsUI_AlsoFillSmsSettingsAndTextMessage

        ' Buttons
        btnOK.Text = strings.ButtonOK
        btnCancel.Text = strings.ButtonCancel

    End Sub

    ''' <summary>
    ''' Loads every cloud setting into its control, then runs both sync routines so enabled states
    ''' and the OK button match the loaded values rather than the designer defaults.
    ''' </summary>
    Private Sub ShowSettings()
        Me.SetAutoScrollMargin(150, 70)
        With Me.GlobalSettings.CloudCompanySettings
            Me.txtCloudID.Text = .CloudID
            Me.txtCompanyName.Text = .CompanyName
            Me.txtContactPerson.Text = .ContactPerson
            Me.txtContactEmail.Text = .ContactEmail

            Me.chkSMSServiceOn.Checked = .SMSServiceOn
            Me.txtSenderName.Text = .SenderName
            Me.chkHostReplyOn.Checked = .HostReplyOn
            Me.chkVisitorReplyOn.Checked = .VisitorReplyOn
            Me.chkSyncSMSConversationOn.Checked = .SyncSMSConversationOn

            Me.chkActivateMobileAppConnection.Checked = .ActivateMobileAppConnection
            Me.chkSaveEmergencyListAtCloudOn.Checked = .SaveEmergencyListAtCloudOn
            Me.chkActiveCloudNSMS.Checked = .ActiveCloudNSMS

            ' The auto-fill option is only offered while host SMS pre-fill is not yet active; if
            ' it is already active, the box is hidden and left unchecked.
            Me.chkAutoFillSmsSetting.Visible = Not .ActiveHostSMSPreFill
            Me.chkAutoFillSmsSetting.Checked = Not .ActiveHostSMSPreFill AndAlso Me.chkActiveCloudNSMS.Checked


        End With
        ' Puts the cursor in the Cloud ID box, the first required field.
        Me.txtCloudID.Select()

        Me.SyncControl()
        Me.SyncButtons()
    End Sub

    ''' <summary>
    ''' Copies the control values into the shared settings object. This happens before the save, so
    ''' the object holds the edits even if the save later fails or the dialog is then cancelled.
    ''' </summary>
    Private Sub UpdateSettings()
        With Me.GlobalSettings.CloudCompanySettings

            ' Generate a CustomerID based in the new Company name
            If (.CompanyName <> Me.txtCompanyName.Text) Then
                ' A new CustomerID is built only when the company name changed. For example, "Acme
                ' Trading Co" becomes "AcmeTradingCo", is cut to nine characters "AcmeTradi", and
                ' ends up as "AcmeTradi_" followed by today's date as eight digits.
                Dim cmpCloudCustomerId = Me.txtCompanyName.Text.Replace(" ", Nothing)
                ' If is longer than 9 chars make it 9 chars.
                If (cmpCloudCustomerId.Length > 9) Then cmpCloudCustomerId = cmpCloudCustomerId.Substring(0, 9)
                .CustomerID = String.Format("{0}_{1}", cmpCloudCustomerId, Date.Now.ToString("yyyyMMdd"))
            End If

            .CloudID = Me.txtCloudID.Text
            .CompanyName = Me.txtCompanyName.Text
            .ContactPerson = Me.txtContactPerson.Text
            .ContactEmail = Me.txtContactEmail.Text

            .SMSServiceOn = Me.chkSMSServiceOn.Checked
            .SenderName = Me.txtSenderName.Text
            .HostReplyOn = Me.chkHostReplyOn.Checked
            .VisitorReplyOn = Me.chkVisitorReplyOn.Checked
            .SyncSMSConversationOn = Me.chkSyncSMSConversationOn.Checked

            .ActivateMobileAppConnection = Me.chkActivateMobileAppConnection.Checked
            .SaveEmergencyListAtCloudOn = Me.chkSaveEmergencyListAtCloudOn.Checked
            .ActiveCloudNSMS = Me.chkActiveCloudNSMS.Checked
            ' This line can only switch pre-fill on: a visible, checked auto-fill box sets it
            ' True, and otherwise the stored value is kept, so an earlier True is never cleared
            ' here.
            .ActiveHostSMSPreFill = If((Me.chkAutoFillSmsSetting.Visible AndAlso Me.chkAutoFillSmsSetting.Checked), True, .ActiveHostSMSPreFill)
            ' Carries the global ForceManualLogOut flag into the cloud settings so that it is
            ' saved with them.
            .ForceManualLogOutOn = Me.GlobalSettings.ForceManualLogOut
        End With
    End Sub

#End Region

#Region "Control events"

    Private Sub chkSMSServiceOn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSMSServiceOn.CheckedChanged
        Me.SyncControl()
    End Sub

    Private Sub chkHostReplyOn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkHostReplyOn.CheckedChanged
        Me.SyncControl()
    End Sub

    Private Sub chkAutoDeleteMessageHistoryOn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.SyncControl()
    End Sub

    Private Sub chkActivateMobileAppConnection_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkActivateMobileAppConnection.CheckedChanged
        Me.SyncControl()
    End Sub

    ''' <summary>
    ''' Sender name, host reply and conversation sync depend on the SMS service. Visitor reply also
    ''' needs host reply, and the emergency list option needs the mobile app connection.
    ''' </summary>
    Private Sub SyncControl()
        Me.txtSenderName.Enabled = Me.chkSMSServiceOn.Checked
        Me.chkHostReplyOn.Enabled = Me.chkSMSServiceOn.Checked
        Me.chkVisitorReplyOn.Enabled = Me.chkSMSServiceOn.Checked AndAlso Me.chkHostReplyOn.Checked
        Me.chkSyncSMSConversationOn.Enabled = Me.chkSMSServiceOn.Checked
        Me.chkSaveEmergencyListAtCloudOn.Enabled = Me.chkActivateMobileAppConnection.Checked
    End Sub

    ''' <summary>
    ''' Also handles TextChanged of the four required boxes, so OK becomes enabled or disabled on
    ''' each keystroke. All three text fields must be non-blank after trimming, and the email must
    ''' pass the framework's validity check.
    ''' </summary>
    Private Sub SyncButtons() Handles txtContactEmail.TextChanged, txtCompanyName.TextChanged, txtCloudID.TextChanged, txtContactPerson.TextChanged
        Dim isMailBoxValid = Alnovik.ApplicationFramework.Helpers.IsValidEmail(Me.txtContactEmail.Text)
        Me.btnOK.Enabled = If(Me.txtCloudID.Text.Trim <> String.Empty AndAlso
                           Me.txtCompanyName.Text.Trim <> String.Empty AndAlso
                           Me.txtContactPerson.Text.Trim <> String.Empty, isMailBoxValid, False)
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        Me.UpdateSettings()

        Dim response As ResponseModel = Nothing
        Try
            ' The Finally block makes sure EndTimelyOperation runs even if SaveCompany throws. In
            ' that case response stays Nothing, and the dialog remains open for another try.
            ManagerApplication.Singleton.BeginTimelyOperation(True)
            response = CloudManager.SaveCompany(Me.GlobalSettings.CloudCompanySettings)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString())
        Finally
            ManagerApplication.Singleton.EndTimelyOperation()
        End Try
        If response Is Nothing Then Exit Sub
        Select Case response.ResponseType
            Case ResponseTypes.Success
                ' The first successful save marks the account as reserved and shows the connection
                ' message; later saves skip both steps.
                If Not Me.GlobalSettings.CloudCompanySettings.IsReserved Then
                    Me.GlobalSettings.CloudCompanySettings.IsReserved = True
                    ManagerApplication.Singleton.Resources.ShowMessage("Cloud connected successfully!", "Cloud")
                End If
                ' Stores the ID returned by the cloud as a 64-bit value on the settings before
                ' they are applied globally.
                Me.GlobalSettings.CloudCompanySettings.ID = CType(response.ID, Global.System.Int64)
                ManagerApplication.Singleton.SetNewGlobalSettings(Me.GlobalSettings)
                ' Sync is stopped and then started so that it runs with the settings just saved.
                ManagerApplication.Singleton.CloudSync.StopMe()
                ManagerApplication.Singleton.CloudSync.StartMe(Me.GlobalSettings, "manager")
                Me.DialogResult = DialogResult.OK
                Me.Close()
            ' The dialog closes with Cancel, and the new settings are not applied and sync is not
            ' restarted.
            Case ResponseTypes.SystemError
                ManagerApplication.Singleton.Resources.ShowMessage(response.Message, "Cloud Error")
                Me.DialogResult = DialogResult.Cancel
                Me.Close()
            ' Leaves the dialog open so the user can enter a different Cloud ID and press OK
            ' again.
            Case ResponseTypes.CloudIdNotAvailable
                ManagerApplication.Singleton.Resources.ShowMessage("Cloud ID was not unique. Give another cloud ID!", "Cloud")
                Exit Sub
        End Select
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub EditCloudSettingsUI_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Localize()
        Me.ShowSettings()
        ' Once the account is reserved the Cloud ID cannot be edited, and the Reset button is
        ' offered only in that state.
        Me.txtCloudID.ReadOnly = Me.GlobalSettings.CloudCompanySettings.IsReserved
        Me.btnReset.Visible = Me.txtCloudID.ReadOnly
    End Sub

    Private Sub txtSenderName_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtSenderName.KeyPress
        ' Backspace is always allowed. Any other key is blocked unless it is an ASCII lowercase
        ' letter, uppercase letter or digit, so the sender name is limited to letters and digits.
        If Not (Asc(e.KeyChar) = Keys.Back) Then
            If (Asc(e.KeyChar) < 97 Or Asc(e.KeyChar) > 122) And (Asc(e.KeyChar) < 65 Or Asc(e.KeyChar) > 90) And (Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57) Then
                e.Handled = True
            End If
        End If
        Exit Sub
    End Sub

    ''' <summary>
    ''' After the user confirms, the cloud settings are replaced with a new empty
    ''' CloudCompanySetting and shown again, the Cloud ID is unlocked, and a BsAsyncReset is run.
    ''' The global settings are not applied here; only a later OK applies them.
    ''' </summary>
    Private Sub btnReset_Click(sender As System.Object, e As System.EventArgs) Handles btnReset.Click
        Dim response As Boolean = ManagerApplication.Singleton.Resources.ShowQuestionYesNo("Are you sure want to reset Cloud Account?", "Reset?")
        If response Then
            Me.GlobalSettings.CloudCompanySettings = New CloudCompanySetting
            Me.ShowSettings()
            Me.txtCloudID.ReadOnly = False

            Dim bsReset = New BsAsyncReset
            bsReset.Execute()
        End If
    End Sub

    ''' <summary>
    ''' When cloud SMS is switched on, the auto-fill option reappears unless pre-fill is already
    ''' active. When it is switched off, the option is hidden and unchecked, so UpdateSettings
    ''' cannot turn pre-fill on.
    ''' </summary>
    Private Sub chkActiveCloudNSMS_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkActiveCloudNSMS.CheckedChanged
        If Me.chkActiveCloudNSMS.Checked Then
            Me.chkAutoFillSmsSetting.Visible = Not Me.GlobalSettings.CloudCompanySettings.ActiveHostSMSPreFill
        Else
            Me.chkAutoFillSmsSetting.Visible = Me.chkActiveCloudNSMS.Checked
            Me.chkAutoFillSmsSetting.Checked = Me.chkAutoFillSmsSetting.Visible
        End If
    End Sub

#End Region

End Class
