' Handles the PC name, booking ID format, web prebook host filter, sync PC and visitor language
' controls of the general global settings page. Change handlers return early while _initialValue
' is set, so filling controls from code is not treated as a user edit. Picking another PC name
' marks the page dirty and asks whether to restart.
Imports Alnovik.ApplicationFramework
Imports SolveZo.BusinessObjects
Imports SolveZo.Common

Partial Public Class GeneralGlobalSettingsUI
    Inherits GlobalSettingsPageBase

#Region "Fields"
#End Region

#Region "Private methods"
    Private Sub btnHostFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHostFilter.Click
        ' The dialog gets the current list; the stored setting changes only when the user confirms
        ' with OK.
        Dim hostFilterDialog As New HostFilterConditionUI( _
            GlobalSettings.HostFilterListAtWebPrebook, _
            "webprebook")
        If hostFilterDialog.ShowDialog(Me) = DialogResult.OK Then
            ' Clear then AddRange refills the existing list object rather than assigning a new
            ' one.
            GlobalSettings.HostFilterListAtWebPrebook.Clear()
            GlobalSettings.HostFilterListAtWebPrebook.AddRange(hostFilterDialog.HostFilterList)
        End If
    End Sub

    Private Sub cmbPcName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbPcName.SelectedIndexChanged
        If _initialValue Then
            Exit Sub
        End If
        Me.IsDirty = True
        ' Every user change of PC name prompts for a restart at once.
        RestartApp()
    End Sub

#End Region


    Private Sub chkBookingIdformat_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkBookingIdformat.CheckedChanged
        If _initialValue Then
            Exit Sub
        End If
        ' The PIN format number can be edited only while the booking ID format box is checked.
        numPINFormat.Enabled = chkBookingIdformat.Checked
    End Sub

    Private Sub btnSyncpc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSyncpc.Click
        Dim syncPcdUI As New ActivateSyncPcUI(_SyncPcNameList)
        If syncPcdUI.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            ' The PC list is refilled only when the sync dialog reports a change.
            If syncPcdUI._IsDirty Then
                FillPcName()
            End If
        End If
    End Sub

    Private Sub btnLanguage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLanguage.Click
        ' DirectCast fails if the selected item is not a VisitorLanguage, and .ID fails when
        ' nothing is selected.
        Dim language As New WebPrebooklanguage(GlobalSettings.VisitorScreenLanguage, DirectCast(cmbLanguage.SelectedItem, VisitorLanguage).ID)
        If language.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
        End If
    End Sub

    Private Sub RestartApp()
        ' restart application
        Dim msgDialog As New Alnovik.ApplicationFramework.TaskDialogUI
        msgDialog.Text = "SolveZo"
        msgDialog.HeaderText = ManagerApplication.Singleton.Resources.Strings.LocalSettingsUI_RestartappHeaderText
        msgDialog.InfoText = ManagerApplication.Singleton.Resources.Strings.LocalSettingsUI_RestartappInfoText
        msgDialog.SetButtons(MessageBoxButtons.YesNo)
        msgDialog.SetIconType(MessageBoxIcon.Question)

        If msgDialog.ShowDialog() = Windows.Forms.DialogResult.Yes Then
            Me.IsDirty = False
            Me.SavePage()
            ' _initialValue is set before FillPcName so that refilling cmbPcName does not raise
            ' this prompt again.
            _initialValue = True
            FillPcName()
            Application.Restart()
        Else
            ' On No, the page closes without saving, and the PC list is refilled under the same
            ' guard.
            _initialValue = True
            Me.IsDirty = False
            Me.ClosePage()
            FillPcName()

        End If
    End Sub


End Class
