Imports SolveZo.BusinessObjects

''' <summary>
''' The handlers of the local settings page: a change marks the page changed and enables what
''' depends on it; the buttons open the dialogs of their settings.
''' </summary>
Partial Public Class LocalSettingsUI

    Private Sub Setting_Changed(ByVal sender As Object, ByVal e As EventArgs) Handles ChkActivateControlForPrebookLogin.CheckedChanged,
        chkActivateCourierModule.CheckedChanged, chkActivateGetPinCodeModule.CheckedChanged, chkActivateManuallySignOutAtKiosk.CheckedChanged,
        chkActivateQueueModule.CheckedChanged, chkActivateSimpleQueueModule.CheckedChanged, chkActivateVisitQueueModule.CheckedChanged,
        chkActivateWebSiteKiosk.CheckedChanged, chkCenterPhotoKiosk.CheckedChanged, chkIsPrintBadgeIfPrebookVisitorActivateByScanCodeOn.CheckedChanged,
        chkSetAutoStart.CheckedChanged, chkShowPrintMsgWhenSignInKiosk.CheckedChanged, chkUseDirectShowWebCam.CheckedChanged,
        chkUseDirectShowWebCamAtManager.CheckedChanged, chkUsePcSoundforCheckInOut.CheckedChanged, chkUseSelectedWebCam.CheckedChanged,
        chkUseSelectedWebCamAtManager.CheckedChanged, chkWebcam.CheckedChanged, chkWebcamAtManager.CheckedChanged,
        cmbLanguage.SelectedIndexChanged, cmbOtherScanIdTypeValue.SelectedIndexChanged, optRestartConterPerDay.CheckedChanged,
        optRestartCountLoopEnd.CheckedChanged, txtVisitQueueAddress.TextChanged, txtVisitQueuePin.TextChanged
        SynchModuleControls()
        If Not _initialValue Then IsDirty = True
    End Sub

    ''' <summary>
    ''' Enables the controls whose option is switched on.
    ''' </summary>
    Private Sub SynchModuleControls()
        chkUseDirectShowWebCam.Enabled = chkWebcam.Checked
        chkUseSelectedWebCam.Enabled = chkWebcam.Checked AndAlso chkUseDirectShowWebCam.Checked
        chkCenterPhotoKiosk.Enabled = chkWebcam.Checked AndAlso chkUseDirectShowWebCam.Checked
        cmbSelectedWebCam.Enabled = chkUseSelectedWebCam.Enabled AndAlso chkUseSelectedWebCam.Checked
        chkUseDirectShowWebCamAtManager.Enabled = chkWebcamAtManager.Checked
        chkUseSelectedWebCamAtManager.Enabled = chkWebcamAtManager.Checked AndAlso chkUseDirectShowWebCamAtManager.Checked
        cmbSelectedWebCamForManager.Enabled = chkUseSelectedWebCamAtManager.Enabled AndAlso chkUseSelectedWebCamAtManager.Checked
        cmbSoundType.Enabled = chkUsePcSoundforCheckInOut.Checked
        btnPlaySound.Enabled = chkUsePcSoundforCheckInOut.Checked
        txtActivateWebSiteKiosk.Enabled = chkActivateWebSiteKiosk.Checked
        txtVisitQueueAddress.Enabled = chkActivateVisitQueueModule.Checked
        txtVisitQueuePin.Enabled = chkActivateVisitQueueModule.Checked
        chkActivateGetPinCodeCourierModule.Enabled = chkActivateCourierModule.Checked
        txtDefaultHostCourierVisit.Enabled = chkActivateCourierModule.Checked
        btnDefaultHostCourier.Enabled = chkActivateCourierModule.Checked
        txtDefaultHostSimpleQueueVisitor.Enabled = chkActivateSimpleQueueModule.Checked
        btnDefaultHostSimpleQueueVisitor.Enabled = chkActivateSimpleQueueModule.Checked
        dtpRestartCounterAtTime.Enabled = chkActivateSimpleQueueModule.Checked AndAlso optRestartConterPerDay.Checked
        nuRestartCountEndLoop.Enabled = chkActivateSimpleQueueModule.Checked AndAlso optRestartCountLoopEnd.Checked
        dtpRestartcounterLoopEndTime.Enabled = nuRestartCountEndLoop.Enabled
        For Each n As NumericUpDown In {numSelectHours, numSelectMin, numSelectHrAfterVisit, numSelectMinAfterVisit}
            n.Enabled = ChkActivateControlForPrebookLogin.Checked
        Next
        cmbLanguage.Enabled = radLangUseSpecific.Checked
    End Sub

    Private Sub radLang_Click(ByVal sender As Object, ByVal e As EventArgs) Handles radLangUseSpecific.Click, radLangUseWindows.Click
        cmbLanguage.Enabled = radLangUseSpecific.Checked
        IsDirty = True
    End Sub

    Private Sub cmbSoundType_Format(ByVal sender As Object, ByVal e As ListControlConvertEventArgs) Handles cmbSoundType.Format
        e.Value = e.ListItem.ToString
    End Sub

    Private Sub btnPlaySound_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPlaySound.Click
        System.Media.SystemSounds.Asterisk.Play()
    End Sub

    ''' <summary>
    ''' Picks a host; its name goes in the box and its id is returned, 0 when none is picked.
    ''' </summary>
    Private Function SelectHost(ByVal box As TextBox, ByVal current As Integer) As Integer
        Using dlg As New SelectHostUI
            If dlg.ShowDialog(Me) <> DialogResult.OK Then Return current
            box.Text = If(dlg.SelectedHost Is Nothing, String.Empty, dlg.SelectedHost.FullName)
            IsDirty = True
            Return If(dlg.SelectedHost Is Nothing, 0, CInt(dlg.SelectedHost.ID.Number))
        End Using
    End Function

    Private Sub btnSelectDefaultHost_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSelectDefaultHost.Click
        _localSettings.HideHostID = SelectHost(txtDefaultHost, _localSettings.HideHostID)
    End Sub

    Private Sub btnDefaultHostCourier_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDefaultHostCourier.Click
        _localSettings.DefaultHostIdCourierVisitor = SelectHost(txtDefaultHostCourierVisit, _localSettings.DefaultHostIdCourierVisitor)
    End Sub

    Private Sub btnDefaultHostSimpleQueueVisitor_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDefaultHostSimpleQueueVisitor.Click
        _localSettings.DefaultHostIdSimpleQueueVisitor = SelectHost(txtDefaultHostSimpleQueueVisitor, _localSettings.DefaultHostIdSimpleQueueVisitor)
    End Sub

    Private Sub btnSetScannerPort_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSetScannerPort.Click
        Using dlg As New SetScannerPort(cmbScannerCOMPort.Text)
            If dlg.ShowDialog(Me) = DialogResult.OK Then
                cmbScannerCOMPort.Text = dlg.scannerport
                IsDirty = True
            End If
        End Using
    End Sub

    Private Sub btnTrioConnection_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnTrioConnection.Click
        If New TrioConnectionUI(_localSettings).ShowDialog() Then IsDirty = True
    End Sub

    Private Sub btnDTMessageSettings_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDTMessageSettings.Click
        Using dlg As New SetOpenCloseQueueSettingsUI(_localSettings)
            If dlg.ShowDialog(Me) = DialogResult.OK Then IsDirty = True
        End Using
    End Sub

    Private Sub btnScannerImage_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnScannerImage.Click
        Using dlg As New AddQrCodeGuideImage(_localSettings.QrCodeGuideScannerImage, btnQrCodeGuidBackColor.BackColor.ToArgb, 5)
            If dlg.ShowDialog(Me) = DialogResult.OK Then
                _localSettings.QrCodeGuideScannerImage = dlg.picQrCodeGuideImage.Image
                IsDirty = True
            End If
        End Using
    End Sub

    Private Sub btnFillDisplay_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnFillDisplay.Click
        ColorDlg.Color = btnFillDisplay.BackColor
        If ColorDlg.ShowDialog() <> DialogResult.Cancel Then
            btnFillDisplay.BackColor = ColorDlg.Color
            IsDirty = True
        End If
    End Sub

    Private Sub btnOKEraseCol_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOKEraseCol.Click
        ColorDlg.Color = btnEraseColor.BackColor
        If ColorDlg.ShowDialog() <> DialogResult.Cancel Then
            btnEraseColor.BackColor = ColorDlg.Color
            IsDirty = True
        End If
        GrpEraseColor.Visible = False
    End Sub

    Private Sub btnCancelEraseCol_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancelEraseCol.Click
        GrpEraseColor.Visible = False
    End Sub

    ''' <summary>
    ''' Tries the network door relay: a request to the relay address typed.
    ''' </summary>
    Private Sub btnIPWork_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnIPWork.Click
        Dim res As ManagerResources = ManagerApplication.Singleton.Resources
        Try
            Using client As New Net.WebClient
                client.DownloadString("http://" & txtIP.Text.Trim & "/")
            End Using
            res.ShowMessage(res.Strings.ButtonOK, btnIPWork.Text)
        Catch ex As Net.WebException
            res.ShowMessage(ex.Message, btnIPWork.Text)
        End Try
    End Sub

    ''' <summary>
    ''' Tries the visit queue address typed.
    ''' </summary>
    Private Sub btnTestConnection_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnTestConnection.Click
        Dim res As ManagerResources = ManagerApplication.Singleton.Resources
        Try
            Using client As New Net.WebClient
                client.DownloadString(txtVisitQueueAddress.Text.Trim)
            End Using
            res.ShowMessage(res.Strings.ButtonOK, btnTestConnection.Text)
        Catch ex As Exception When TypeOf ex Is Net.WebException OrElse TypeOf ex Is ArgumentException
            res.ShowMessage(ex.Message, btnTestConnection.Text)
        End Try
    End Sub

    ''' <summary>
    ''' Starts the scanner program with Windows (the setting is saved with the page) and now.
    ''' </summary>
    Private Sub cmdInstall_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdInstall.Click
        chkSetAutoStart.Checked = True
        _localSettings.ScannerStartupWithWindows = True
        cmdRestartScanner_Click(sender, e)
    End Sub

    Private Sub cmdRestartScanner_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdRestartScanner.Click
        Dim scanner As New SolveZo.BusinessServices.StartScannerApp
        scanner.StartMe(_localSettings)
    End Sub

End Class
