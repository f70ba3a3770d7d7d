' Lets the user pick one existing location-based messaging template from a combo box and returns
' the chosen item through SourceTemplate. On load the captions are localized and the first entry
' is selected. OK stays disabled until an entry past index 0 is chosen. The Format handler shows
' each known tab type by its Text. Callers read SourceTemplate once the dialog closes with
' DialogResult.OK.
Imports Alnovik.ApplicationFramework

Public Class SelectLocationBasedMessagingTemplateUI
    Implements ILocalizable
    ''' <summary>
    ''' Stays Nothing unless OK is clicked while an item is selected.
    ''' </summary>
    Public SourceTemplate As Object = Nothing

    Private Sub SelectLocationBasedMessagingTemplateUI_Load(sender As Object, e As EventArgs) Handles Me.Load
        Localize()
        ' Needs at least one item in the combo, or setting index 0 throws. Index 0 never enables
        ' OK, so the user must move to a later entry.
        cmbExistingTemplate.SelectedIndex = 0
    End Sub

    Public Sub Localize() Implements Alnovik.ApplicationFramework.ILocalizable.Localize
        With ManagerApplication.Singleton.Resources.Strings
            Me.Text = .SelectLocationBasedMessagingTemplateUI_Text
            lblExistingTemplate.Text = .SelectLocationBasedMessagingTemplateUI_lblExistingTemplate
            btnOk.Text = .ButtonOK
            btnCancel.Text = .ButtonCancel
        End With
    End Sub

    Private Sub cmbExistingTemplate_Format(sender As Object, e As ListControlConvertEventArgs) Handles cmbExistingTemplate.Format
        ' Only conversions to String are replaced, so other requested types keep the default
        ' value.
        If e.DesiredType Is GetType(String) Then
            If TypeOf e.ListItem Is MailSMSControl.MailSMSLocationTab Then
                e.Value = CType(e.ListItem, MailSMSControl.MailSMSLocationTab).Text
            ElseIf TypeOf e.ListItem Is MailMessagingControl.MailLocationTab Then
                e.Value = CType(e.ListItem, MailMessagingControl.MailLocationTab).Text
            ElseIf TypeOf e.ListItem Is EmergencyListLocationControl.EmergencyListLocationTab Then
                e.Value = CType(e.ListItem, EmergencyListLocationControl.EmergencyListLocationTab).Text
            ElseIf TypeOf e.ListItem Is KioskLocation.KioskLocationTab Then
                e.Value = CType(e.ListItem, KioskLocation.KioskLocationTab).Text
            Else
                ' Items of any other type are shown by their ToString text.
                e.Value = e.ListItem.ToString()
            End If
        End If
    End Sub

    Private Sub cmbExistingTemplate_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbExistingTemplate.SelectedIndexChanged
        ' For example, index 0 or -1 (no selection) disables OK, and index 1 enables it.
        btnOk.Enabled = (cmbExistingTemplate.SelectedIndex > 0)
    End Sub
    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        If cmbExistingTemplate.SelectedItem Is Nothing Then Exit Sub
        SourceTemplate = cmbExistingTemplate.SelectedItem
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    Private Sub btnCancel_Button_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
