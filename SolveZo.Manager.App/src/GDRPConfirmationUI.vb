' Localized confirmation dialog: its texts come from the application's string resources when the
' form loads, and the OK button closes it with an OK result.
Imports Alnovik.ApplicationFramework

Public Class GDRPConfirmationUI
    Implements ILocalizable

    Private Sub GDRPConfirmationUI_Load(sender As Object, e As EventArgs) Handles Me.Load
        Localize()
    End Sub

    Public Sub Localize() Implements ILocalizable.Localize
        With ManagerApplication.Singleton.Resources.Strings
            Me.Text = .GDRPConfirmationUI_lblHeaderInfoText
            lblInfoText.Text = .GDRPConfirmationUI_lblInfoText
            btnOK.Text = .ButtonOK
        End With
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        ' Callers using ShowDialog read this OK result once Close returns.
        Me.DialogResult = DialogResult.OK
        Me.Close()

    End Sub
End Class
