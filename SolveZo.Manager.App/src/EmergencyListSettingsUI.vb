' Edits the emergency list settings: the print shortcut key, the SMTP mail settings and the
' per-location emergency list settings. The overrides share _localSettings and _globalSettings.
' LoadSettings fills them, ShowSettings copies them into the controls and builds the location
' control, and ValidateSettings and UpdateSettings read the controls back into _globalSettings.
' SaveSettings then stores both objects and hands them to the application. A Verify button sends a
' test mail with the values now on the form, and the location control's context menu picks the
' fields the emergency list shows. Change handlers keep the classic, modern and anonymous
' authentication boxes consistent.
Imports Alnovik.ApplicationFramework
Imports Alnovik.BusinessServices
Imports SolveZo.BusinessServices
Imports SolveZo.Common
Imports SolveZo.BusinessObjects




Public Class EmergencyListSettingsUI
    Inherits SettingsPageBase
    ''' <summary>
    ''' Shared, so the one provider field serves every use of the page type rather than one per
    ''' instance.
    ''' </summary>
    Public Shared Provider As New GenericSingletonPageProvider(Of EmergencyListSettingsUI)()
#Region "Settings Methods"

#Region "Properties"
    ''' <summary>
    ''' Both settings objects stay Nothing until LoadSettings runs, so every other override depends
    ''' on it having run first.
    ''' </summary>
    Private _localSettings As SolveZoLocalSettings = Nothing
    Private _globalSettings As SolveZoGlobalSettings = Nothing
    ''' <summary>
    ''' Created anew on each ShowSettings, so ValidateSettings and UpdateSettings only work after
    ''' ShowSettings has run at least once.
    ''' </summary>
    Private _locationBasedEmergencyListControl As LocationBasedEmergencyListControl = Nothing
    ''' <summary>
    ''' Both texts are filled in LocalizePage and used only by btnVerify_Click: this one is shown
    ''' after a test send when no recipient address comes back, the next one is the test mail's
    ''' subject and body.
    ''' </summary>
    Private _mailAccountWork As String = String.Empty
    Private _mailSentTestMailText As String = String.Empty
#End Region
#Region "Methods"
    Protected Overrides Sub LocalizePage(ByVal strings As ManagerStringTable)
        With strings
            Me.hdrTop.InfoHeaderText = .EmergencyListSettingsUI_InfoHeaderText
            Me.hdrTop.InfoText = .EmergencyListSettingsUI_InfoText
            Me.lblPrintShortcutFunctionKey.Text = .EmergencyListSettingsUI_lblPrintShortcutFunctionKey

            Me.lblSmtpServer.Text = .HostMessagingSettingsUI_lblSmtpServer
            Me.lnkSmtpServerInfo.Text = .HostMessagingSettingsUI_lnkSmtpServerInfo
            Me.lblPassword.Text = .HostMessagingSettingsUI_Password
            Me.lblUserName.Text = .HostMessagingSettingsUI_UserName
            Me.chkAuthentication.Text = .HostMessagingSettingsUI_Autentication
            Me.chkModernAuthentication.Text = .HostMessagingSettingsUI_ModernAuthentication
            Me.chkAnonymous.Text = .HostMessagingSettingsUI_Anonymous
            Me.chkUseSSL.Text = .HostMessagingSettingsUI_UseSSL
            Me.btnVerify.Text = .HostMessagingSettingsUI_Autentication_Verify


            Me._mailAccountWork = .HostMessagingSettingsUI_MailAccountWork
            Me._mailSentTestMailText = .HostMessagingSettingsUI_SentTestMailText

            Me.btnSave.Text = .VisitorScreenSettingsUI_btnSave
            ' The save-and-close caption goes through ApplyMacros before display, unlike the other
            ' captions, which are used as stored.
            Me.btnSaveNClose.Text = .ApplyMacros(.EditADSettingUI_btnSaveNCloase)
            Me.btnCancel.Text = .ButtonCancel
        End With
    End Sub
    Protected Overrides Function ValidateSettings() As Boolean
        ' The four modern-authentication fields are checked in a fixed order (tenant id, client
        ' id, secret, scope), and only the first empty one is reported and focused. None of them
        ' is required while modern authentication is unchecked.
        If (Me.chkModernAuthentication.Checked) AndAlso (Me.txtTenantid.Text.Trim = String.Empty) Then
            ManagerApplication.Singleton.Resources.ShowMessage(ManagerApplication.Singleton.Resources.Strings.HostMessagingSettingsUI_TextTenantid, ManagerApplication.Singleton.Resources.Strings.HostMessagingSettingsUI_txtTenantidHeader)
            Me.txtTenantid.Focus()
            Return False
        ElseIf (Me.chkModernAuthentication.Checked) AndAlso (Me.txtClientid.Text.Trim = String.Empty) Then
            ManagerApplication.Singleton.Resources.ShowMessage(ManagerApplication.Singleton.Resources.Strings.HostMessagingSettingsUI_TextClientid, ManagerApplication.Singleton.Resources.Strings.HostMessagingSettingsUI_txtClientidHeader)
            Me.txtClientid.Focus()
            Return False
        ElseIf (Me.chkModernAuthentication.Checked) AndAlso (Me.txtClientSecret.Text.Trim = String.Empty) Then
            ManagerApplication.Singleton.Resources.ShowMessage(ManagerApplication.Singleton.Resources.Strings.HostMessagingSettingsUI_TextClientSecret, ManagerApplication.Singleton.Resources.Strings.HostMessagingSettingsUI_txtClientSecretHeader)
            Me.txtClientSecret.Focus()
            Return False
        ElseIf (Me.chkModernAuthentication.Checked) AndAlso (Me.txtScope.Text.Trim = String.Empty) Then
            ManagerApplication.Singleton.Resources.ShowMessage(ManagerApplication.Singleton.Resources.Strings.HostMessagingSettingsUI_TextScope, ManagerApplication.Singleton.Resources.Strings.HostMessagingSettingsUI_txtScopeHeader)
            Me.txtScope.Focus()
            Return False
        End If


        ' CInt is used only to see whether the port text converts. "25" passes, while "" or "abc"
        ' throws, and the exception text is shown. Text such as "25.6" converts by rounding, so
        ' UpdateSettings would store 26.
        Try
            Dim port As Integer = CInt(Me.txtPort.Text)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.txtPort.Focus()
            Return False
        End Try

        ' Runs only once the mail fields pass, so any error in the location settings is reported
        ' after the mail errors.
        Return Me._locationBasedEmergencyListControl.ValidateSettings()
    End Function
    Protected Overrides Sub ShowSettings()
        Me.cmbEmergencyListShortcutKey.SelectedItem = Me._globalSettings.EmergencyListPrintShortcutKey

        Dim smtpMailSettings As SMTPMailSettings = Me._globalSettings.EmergencyListSMTPMailSettings
        Me.txtSmtpServer.Text = smtpMailSettings.SmtpMailServer
        Me.txtPort.Text = smtpMailSettings.Port.ToString
        Me.chkAuthentication.Checked = smtpMailSettings.UseAuthentication
        Me.chkAnonymous.Checked = smtpMailSettings.UseAnonymous
        Me.chkUseSSL.Checked = smtpMailSettings.UseSSL
        Me.txtPassword.Text = smtpMailSettings.AuthenticationPassword
        Me.txtUserName.Text = smtpMailSettings.AuthenticationUserName
        Me.chkModernAuthentication.Checked = smtpMailSettings.ModernAuthentication
        Me.txtTenantid.Text = smtpMailSettings.Tenantid
        Me.txtClientid.Text = smtpMailSettings.Clientid
        ' The secret is masked and filled only when one is stored; with none stored, the box keeps
        ' its current text and masking.
        If Not smtpMailSettings.ClientSecret = String.Empty Then
            Me.txtClientSecret.PasswordChar = "*"c
            Me.txtClientSecret.Text = smtpMailSettings.ClientSecret
        End If
        ' An empty scope is replaced with a default in the loaded settings object itself, not just
        ' in the text box, so the default is kept once UpdateSettings writes the box back.
        If smtpMailSettings.Scope = String.Empty Then
            smtpMailSettings.Scope = "https://outlook.office365.com/.default"
        End If
        Me.txtScope.Text = smtpMailSettings.Scope
        ' Called after the check boxes are set so that the user name and password boxes take their
        ' enabled state from the loaded authentication flag.
        Me.SynchControls()
        ' Clearing the panel first means that showing the settings again swaps in a fresh location
        ' control instead of stacking a second one.
        Me.pnlLocationTab.Controls.Clear()
        Me._locationBasedEmergencyListControl = New LocationBasedEmergencyListControl
        Me._locationBasedEmergencyListControl.Dock = DockStyle.Fill
        Me.pnlLocationTab.Controls.Add(Me._locationBasedEmergencyListControl)
        Me._locationBasedEmergencyListControl.ContextMenuStrip = Me.mnuVisitContext
        ' The context menu is attached before Init, and Init receives the live location list from
        ' the global settings.
        Me._locationBasedEmergencyListControl.Init(Me._localSettings, Me._globalSettings.EmergencyListLocationSettings)
    End Sub
    Protected Overrides Sub UpdateSettings()
        ' The port conversion can only be expected to succeed after ValidateSettings has passed.
        Me._globalSettings.EmergencyListPrintShortcutKey = Me.cmbEmergencyListShortcutKey.SelectedItem.ToString
        With Me._globalSettings.EmergencyListSMTPMailSettings
            .SmtpMailServer = Me.txtSmtpServer.Text
            .Port = CInt(Me.txtPort.Text)
            .UseAuthentication = Me.chkAuthentication.Checked
            .UseAnonymous = Me.chkAnonymous.Checked
            .UseSSL = Me.chkUseSSL.Checked
            ' Only the user name and password are trimmed; the server, tenant, client, secret and
            ' scope texts are stored exactly as typed.
            .AuthenticationPassword = Me.txtPassword.Text.Trim
            .AuthenticationUserName = Me.txtUserName.Text.Trim
            .ModernAuthentication = Me.chkModernAuthentication.Checked
            .Tenantid = Me.txtTenantid.Text
            .Clientid = Me.txtClientid.Text
            .ClientSecret = Me.txtClientSecret.Text
            .Scope = Me.txtScope.Text

        End With
        ' The stored location list is replaced whole by what the control returns, so locations
        ' removed in the control disappear from the settings.
        Me._globalSettings.EmergencyListLocationSettings.Clear()
        Me._globalSettings.EmergencyListLocationSettings.AddRange(Me._locationBasedEmergencyListControl.GetEmergencyListLocationSettings())
    End Sub
    Protected Overrides Sub LoadSettings()
        ' Services !!!!
        Dim serviceLocal As New BsLocalSettingsSave(ManagerApplication.Singleton.LocalSettings)
        serviceLocal.Execute()
        Dim serviceSession As New ServiceSession
        Dim bsLocalSettingsGetManager As New BsLocalSettingsGet
        serviceSession.ExecuteDataContextService(bsLocalSettingsGetManager)
        Me._localSettings = bsLocalSettingsGetManager.Result
        Dim bsGlobalSettingsGet As New BsGlobalSettingsGet
        serviceSession.ExecuteDataContextService(bsGlobalSettingsGet)
        Me._globalSettings = bsGlobalSettingsGet.Result
    End Sub
    Protected Overrides Sub SaveSettings()
        Dim serviceSessionLocal As New BsLocalSettingsSave(Me._localSettings)
        serviceSessionLocal.Execute()
        ' After each store, the application is handed the same object the page edited, so the rest
        ' of the application sees the new values without reloading.
        ManagerApplication.Singleton.SetNewLocalSettings(_localSettings)

        Dim serviceSessionGlobal As New BsGlobalSettingsSave(Me._globalSettings)
        serviceSessionGlobal.Execute()
        ManagerApplication.Singleton.SetNewGlobalSettings(_globalSettings)
    End Sub
#End Region
#End Region

#Region " EventHandlers "

    Private Sub lnkSmtpServerInfo_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkSmtpServerInfo.LinkClicked
        Dim strText As String = ManagerApplication.Singleton.Resources.Strings.HostMessagingSettingsUI_TextEnterSMTPServer
        ManagerApplication.Singleton.Resources.ShowMessage(strText, ManagerApplication.Singleton.Resources.Strings.HostMessagingSettingsUI_TextEnterSMTPServerHeader)
    End Sub
    ''' <summary>
    ''' Classic and modern authentication exclude each other. Checking this box clears the modern
    ''' box, and the checked state is passed as force so that anonymous is cleared too.
    ''' </summary>
    Private Sub chkAuthentication_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAuthentication.CheckedChanged
        If Me.chkAuthentication.Checked = True Then
            Me.chkModernAuthentication.Checked = False

        End If
        SynchControls(Me.chkAuthentication.Checked)
    End Sub
    Private Sub chkAnonymous_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAnonymous.CheckedChanged
        SynchControls()
    End Sub
    ''' <summary>
    ''' Setting Checked here raises the check boxes' CheckedChanged handlers, which call back into
    ''' this method. For example, checking Anonymous while Authentication is on clears
    ''' Authentication. Its handler re-enters here and disables the user name and password boxes,
    ''' which leaves Anonymous on and Authentication off.
    ''' </summary>
    Private Sub SynchControls(Optional ByVal force As Boolean = False)
        Me.txtPassword.Enabled = Me.chkAuthentication.Checked
        Me.txtUserName.Enabled = Me.chkAuthentication.Checked
        If Me.chkAnonymous.Checked = True Then
            Me.chkAuthentication.Checked = False
        End If

        ' The force flag lets the Authentication handler switch authentication back on even if a
        ' re-entrant call from the Anonymous box turned it off.
        If Me.chkAuthentication.Checked OrElse force Then
            Me.chkAnonymous.Checked = False
            Me.chkAuthentication.Checked = True
        End If
    End Sub
    Private Sub btnVerify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVerify.Click
        If Me.txtSmtpServer.Text.Trim = String.Empty Then
            MessageBox.Show(ManagerApplication.Singleton.Resources.Strings.HostMessagingSettingsUI_msgEmptySmtpServerError, "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.txtSmtpServer.Focus()
        ElseIf (Me.chkModernAuthentication.Checked) AndAlso (Me.txtTenantid.Text.Trim = String.Empty) Then
            MessageBox.Show(ManagerApplication.Singleton.Resources.Strings.HostMessagingSettingsUI_txtTenantid, "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.txtTenantid.Focus()
        ElseIf (Me.chkModernAuthentication.Checked) AndAlso (Me.txtClientid.Text.Trim = String.Empty) Then
            MessageBox.Show(ManagerApplication.Singleton.Resources.Strings.HostMessagingSettingsUI_txtClientid, "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.txtClientid.Focus()
        ElseIf (Me.chkModernAuthentication.Checked) AndAlso (Me.txtClientSecret.Text.Trim = String.Empty) Then
            MessageBox.Show(ManagerApplication.Singleton.Resources.Strings.HostMessagingSettingsUI_txtClientSecret, "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.txtClientSecret.Focus()
        ElseIf (Me.chkModernAuthentication.Checked) AndAlso (Me.txtScope.Text.Trim = String.Empty) Then
            MessageBox.Show(ManagerApplication.Singleton.Resources.Strings.HostMessagingSettingsUI_txtScope, "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.txtScope.Focus()
        Else
            ' UpdateSettings copies the form into _globalSettings before sending, so the test uses
            ' unsaved values and also leaves them in the in-memory settings. A port that does not
            ' convert ends up in the Catch and is shown as a message.
            Try
                UpdateSettings()
                ' The sender is the first location whose emergency mail has a non-empty From
                ' address, and FirstOrDefault gives Nothing when no location has one. The same
                ' address is used as both sender and recipient of the test mail.
                Dim queryLocations = From location In Me._globalSettings.EmergencyListLocationSettings Where Not location.EmergencyMail.From = String.Empty Select location.EmergencyMail.From
                Dim eMailFrom As String = queryLocations.FirstOrDefault
                Dim eMailTo As String = String.Empty
                Dim smtpMailSettings As SMTPMailSettings = Me._globalSettings.EmergencyListSMTPMailSettings
                Dim _mailMessage As New MailMessage(eMailFrom, eMailFrom, Me._mailSentTestMailText, Me._mailSentTestMailText, System.Text.Encoding.UTF8)

                If smtpMailSettings.UseAuthentication Then
                    _mailMessage.SetAuthentication(smtpMailSettings.AuthenticationUserName, smtpMailSettings.AuthenticationPassword)
                End If
                _mailMessage.Send(smtpMailSettings.SmtpMailServer, smtpMailSettings.Port, smtpMailSettings.UseAuthentication, smtpMailSettings.ModernAuthentication, smtpMailSettings.Tenantid, smtpMailSettings.Clientid, smtpMailSettings.ClientSecret, smtpMailSettings.Scope, eMailTo, smtpMailSettings.UseSSL, smtpMailSettings.UseAnonymous)

                ' If eMailTo is still empty after Send, the localized work-account text is shown
                ' in its place.
                If eMailTo = String.Empty Then
                    eMailTo = Me._mailAccountWork
                End If
                MessageBox.Show(eMailTo, "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' The list's Select Fields menu offers every field of the emergency list, the shown ones
    ''' checked, as the field menu of the visit lists does.
    ''' </summary>
    Private Sub mnuVisitContext_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuVisitContext.Opening
        Dim shown As VisitOccasionListColumnManager.ColumnTypeEnumList = EmergencyColumns()
        ' The menu is rebuilt on every opening. Each item carries its column enum in Tag, and the
        ' click handler reads the enum back from there.
        Me.mnuVisitSelectFields.DropDownItems.Clear()
        For Each col As VisitOccasionListColumnManager.ColumnTypeEnum In VisitOccasionListColumnManager.GetAllColumns()
            Me.mnuVisitSelectFields.DropDownItems.Add(New ToolStripMenuItem(VisitOccasionListColumnManager.GetColumnText(col, Nothing)) With {.Tag = col, .Checked = shown.Contains(col)})
        Next
    End Sub

    ''' <summary>
    ''' A field picked is shown in the emergency list or taken out of it, and the workstation's
    ''' user settings are saved, as a pick in the visit lists does.
    ''' </summary>
    Private Sub mnuVisitSelectFields_DropDownItemClicked(ByVal sender As Object, ByVal e As ToolStripItemClickedEventArgs) Handles mnuVisitSelectFields.DropDownItemClicked
        Dim userSettings As SolveZoLocalUserSettings = ManagerApplication.Singleton.LocalUserSettings
        Dim shown As VisitOccasionListColumnManager.ColumnTypeEnumList = EmergencyColumns()
        Dim col As VisitOccasionListColumnManager.ColumnTypeEnum = CType(e.ClickedItem.Tag, VisitOccasionListColumnManager.ColumnTypeEnum)
        ' Toggling works on the effective list, so the first pick made without any saved columns
        ' starts from the defaults. For example, defaults [A, B] plus a click on C are saved as
        ' [A, B, C].
        If shown.Contains(col) Then shown.Remove(col) Else shown.Add(col)
        userSettings.SelectedEmergencyOccasionColumn = shown
        userSettings.EmergencyOccasionColumnList.Clear()
        For Each c As VisitOccasionListColumnManager.ColumnTypeEnum In shown
            ' OrderIndex is the list count before each add, so the saved columns are numbered 0,
            ' 1, 2 in list order. Every column's width is reset to 140 on each pick.
            userSettings.EmergencyOccasionColumnList.Add(New SolveZoLocalUserSettings.OccasionColumn With {.ID = c, .OrderIndex = userSettings.EmergencyOccasionColumnList.Count, .Width = 140})
        Next
        userSettings.Save()
    End Sub

    ''' <summary>
    ''' The fields the emergency list shows: the saved ones, else its defaults.
    ''' </summary>
    Private Shared Function EmergencyColumns() As VisitOccasionListColumnManager.ColumnTypeEnumList
        Dim userSettings As SolveZoLocalUserSettings = ManagerApplication.Singleton.LocalUserSettings
        Dim shown As VisitOccasionListColumnManager.ColumnTypeEnumList = userSettings.GetSortedOccasionColumns(OccasionListViewType.EmergencyOccasion)
        ' An empty saved list falls back to the defaults for the emergency occasion view, so a
        ' menu opened without saved columns still shows the default fields as checked.
        Return If(shown.Count = 0, userSettings.CreateDefaultColumnList(OccasionListViewType.EmergencyOccasion), shown)
    End Function

    Private Sub chkModernAuthentication_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkModernAuthentication.CheckedChanged
        If Me.chkModernAuthentication.Checked = True Then
            Me.chkAuthentication.Checked = False
        End If
        ' The modern-authentication fields are enabled only while their box is checked; checking
        ' it also clears classic authentication, which in turn disables the user name and password
        ' boxes.
        Me.pnlModernAuthentication.Enabled = Me.chkModernAuthentication.Checked

    End Sub
#End Region

End Class
