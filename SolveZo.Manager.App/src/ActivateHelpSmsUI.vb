' Dialog that sets its captions from the application's localized strings when it is built, and
' limits typing in the receiver mobile number box to digits, plus signs and backspace.
Imports SolveZo.Common
Public Class ActivateHelpSmsUI
    Private _firstNodeText As String
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        LocalizePage()

    End Sub

    Private Sub LocalizePage()
        With ManagerApplication.Singleton.Resources.Strings
            Me.Text = .VisitorScreenSettingsUI_ActivateHelpMessage
            Me.lblHeader.Text = .VisitorScreenSettingsUI_lblHeaderHelpMessage
            Me.lblReceiverMobNo.Text = .VisitorScreenSettingsUI_lblReceiverMobileNumber
            Me.lblReceiverMessage.Text = .VisitorScreenSettingsUI_lblReceiverMessage
            Me.chkActivateHelpSmsVisitorMobile.Text = .VisitorScreenSettingsUI_chkAvtivateMobileControl
            Me.btnOK.Text = .ButtonOK
            Me.btnCancel.Text = .ButtonCancel
            _firstNodeText = .BadgePrintSettingUI_treeFields
        End With
    End Sub
    Private Sub txtReceiverMobNo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtReceiverMobNo.KeyPress
        If Asc(e.KeyChar) <> Keys.Back Then
            ' And binds tighter than Or, so a key is rejected when it is below '0' and not '+', or
            ' above '9'. For example, '-' (45) is rejected, while '+' (43) and '7' (55) are kept.
            If Asc(e.KeyChar) <> 43 And Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57 Then
                ' Marking the key handled discards it before the text box shows it.
                e.Handled = True
            End If
        End If
    End Sub
End Class
