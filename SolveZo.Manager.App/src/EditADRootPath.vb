' Collects an LDAP root path, port and directory authentication type from the user. The
' constructor fills the authentication list with single AuthenticationTypes values and preselects
' the caller's value, which the Format handler shows by enum name. On load, labels are localized
' from the shared string table. The SSL checkbox rewrites the port, and OK or Cancel set
' DialogResult before closing.
Imports System.DirectoryServices
Imports SolveZo.Common

Public Class EditADRootPath
    Implements Alnovik.ApplicationFramework.ILocalizable

    Public Sub New(ByVal authenticationType As AuthenticationTypes)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        cmbAuthenticationTypes.Items.Add(AuthenticationTypes.None)
        cmbAuthenticationTypes.Items.Add(AuthenticationTypes.Anonymous)
        cmbAuthenticationTypes.Items.Add(AuthenticationTypes.Delegation)
        cmbAuthenticationTypes.Items.Add(AuthenticationTypes.Encryption)
        cmbAuthenticationTypes.Items.Add(AuthenticationTypes.FastBind)
        cmbAuthenticationTypes.Items.Add(AuthenticationTypes.ReadonlyServer)
        cmbAuthenticationTypes.Items.Add(AuthenticationTypes.Sealing)
        cmbAuthenticationTypes.Items.Add(AuthenticationTypes.Secure)
        cmbAuthenticationTypes.Items.Add(AuthenticationTypes.SecureSocketsLayer)
        cmbAuthenticationTypes.Items.Add(AuthenticationTypes.ServerBind)
        cmbAuthenticationTypes.Items.Add(AuthenticationTypes.Signing)

        For Each authType As AuthenticationTypes In cmbAuthenticationTypes.Items
            ' Only an exact match is selected, so a combined flags value such as Secure Or Sealing
            ' equals no item and the list is left with no selection.
            If authType = authenticationType Then
                cmbAuthenticationTypes.SelectedItem = authType
                Exit For
            End If
        Next
    End Sub

    Private Sub EditADRootPath_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Localize()
        ' Gives the root path text box the first focus once the labels are localized, so typing
        ' starts there.
        Me.txtLDAPRootPath.Select()
    End Sub

    Private Sub cmbAuthenticationTypes_Format(ByVal sender As Object, ByVal e As System.Windows.Forms.ListControlConvertEventArgs) Handles cmbAuthenticationTypes.Format
        ' Only string formatting is changed; for any other requested type the default value stays.
        ' Enum items show their member name, for example SecureSocketsLayer.
        If e.DesiredType Is GetType(String) Then
            If TypeOf e.ListItem Is AuthenticationTypes Then
                e.Value = DirectCast(e.ListItem, AuthenticationTypes).ToString()
            Else
                e.Value = e.ListItem.ToString()
            End If
        End If
    End Sub

#Region " ILocalizable Members "
    Public Sub Localize() Implements Alnovik.ApplicationFramework.ILocalizable.Localize
        Dim strings As ManagerStringTable = ManagerApplication.Singleton.Resources.Strings

        Me.Text = strings.EditLDAPUI_Text
        Me.lblInfoText.Text = strings.EditLDAPUI_lblInfoText
        Me.lblHeaderNote.Text = strings.EditLDAPUI_lblHeaderNote
        Me.lblLdapRootPath.Text = strings.EditADRootPath_lblLdapRootPath
        Me.lblStandardPortNumber.Text = strings.EditADRootPath_lblStandardPortNumber

        Me.btnOk.Text = strings.ButtonOK
        Me.btnCancel.Text = strings.ButtonCancel

        strings = Nothing
    End Sub
#End Region

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        ' A caller of ShowDialog can check DialogResult to tell OK from Cancel.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub chkSSLConnect_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSSLConnect.CheckedChanged
        ' 389 is the standard LDAP port and 636 the standard LDAP over SSL port; a port typed by
        ' hand is overwritten each time the box is toggled.
        If Not chkSSLConnect.Checked Then
            txtDomainPort.Text = "389"
        Else
            txtDomainPort.Text = "636"
        End If
    End Sub

End Class
