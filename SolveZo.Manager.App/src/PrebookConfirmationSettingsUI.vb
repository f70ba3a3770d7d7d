Imports SolveZo.BusinessObjects
Imports SolveZo.Common

''' <summary>
''' The answers a host can give to a prebooking (blacklisted, not valid, valid, VIP) and what each
''' does, and the mail server the answers are mailed through.
''' </summary>
Public Class PrebookConfirmationSettingsUI
    Inherits GlobalSettingsPageBase

    ''' <summary>
    ''' Page provider.
    ''' </summary>
    Public Shared Provider As New GenericSingletonPageProvider(Of PrebookConfirmationSettingsUI)

    Private ReadOnly hdrTop As New PageHeader With {.Dock = DockStyle.Top}
    Private ReadOnly grdMail As New FieldGrid With {.Dock = DockStyle.Fill}
    Private WithEvents lvwValues As New ListView With {.Dock = DockStyle.Top, .Height = 120, .View = View.Details, .FullRowSelect = True}

    Public Sub New()
        MyBase.New()
        lvwValues.Columns.Add("", 200)
        lvwValues.Columns.Add("", 80)
        Controls.Add(grdMail)
        Controls.Add(lvwValues)
        Controls.Add(hdrTop)
        grdMail.BringToFront()
        hdrTop.InfoImage = My.Resources.mobile_prebook
    End Sub

    Protected Overrides Sub LocalizePage(ByVal strings As ManagerStringTable)
        hdrTop.InfoHeaderText = strings.SettingsPanelUI_lnkPrebookConfirmationSettings
        lvwValues.Columns(0).Text = strings.EditPrebookedConfirmationValueUI_Text
        lvwValues.Columns(1).Text = strings.EditPrebookedConfirmationValueUI_chkActive
    End Sub

    Protected Overrides Sub ShowSettings()
        grdMail.Bind(GlobalSettings.PrebookConfirmationSettings)
        lvwValues.Items.Clear()
        For Each value As PrebookConfirmValue In GlobalSettings.PrebookConfirmationSettings.GetAllFields()
            lvwValues.Items.Add(New ListViewItem({value.Name, value.Active.ToString}) With {.Tag = value})
        Next
    End Sub

    Protected Overrides Function ValidateSettings() As Boolean
        Return grdMail.Apply()
    End Function

    Private Sub lvwValues_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles lvwValues.DoubleClick
        If lvwValues.SelectedItems.Count <> 1 Then Return
        Dim value As PrebookConfirmValue = DirectCast(lvwValues.SelectedItems(0).Tag, PrebookConfirmValue)
        Dim dlg As New EditPrebookedConfirmationValueUI
        dlg.txtValue.Text = value.Name
        dlg.chkActive.Checked = value.Active
        dlg.chkSendMail.Checked = value.SendMail
        dlg.chkSendMailToHost.Checked = value.SendMailToHost
        dlg.chkVisiblePrebooking.Checked = value.VisiblePrebooking
        dlg.chkDeletePrebooking.Checked = value.DeletePrebooking
        dlg.chkUnactivateVisitor.Checked = value.UnactivateVisitor
        dlg.txtEmailIDs.Text = value.EmailIDs
        dlg.txtSubject.Text = value.MessageSubject
        dlg.txtMessageBody.Text = value.MessageBody
        If dlg.ShowDialog(Me) <> DialogResult.OK Then Return
        value.Name = dlg.txtValue.Text
        value.Active = dlg.chkActive.Checked
        value.SendMail = dlg.chkSendMail.Checked
        value.SendMailToHost = dlg.chkSendMailToHost.Checked
        value.VisiblePrebooking = dlg.chkVisiblePrebooking.Checked
        value.DeletePrebooking = dlg.chkDeletePrebooking.Checked
        value.UnactivateVisitor = dlg.chkUnactivateVisitor.Checked
        value.EmailIDs = dlg.txtEmailIDs.Text
        value.MessageSubject = dlg.txtSubject.Text
        value.MessageBody = dlg.txtMessageBody.Text
        lvwValues.SelectedItems(0).SubItems(0).Text = value.Name
        lvwValues.SelectedItems(0).SubItems(1).Text = value.Active.ToString
        IsDirty = True
    End Sub

End Class
