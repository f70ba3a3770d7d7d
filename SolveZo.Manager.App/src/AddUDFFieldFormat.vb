''' <summary>
''' Lets the user pick an input mask for a user-defined field. Each option button fills the left and
''' right mask boxes. A shared change handler joins those boxes into the output box. OK accepts the
''' dialog only when the joined text has a length the code allows.
''' </summary>
Public Class AddUDFFieldFormat

#Region "Private Methods"

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        ' Allowed lengths are "YYMMDD-XXXX" (6+1+4 = 11), "YYYYMMDD-XXXX" (8+1+4 = 13) and a lone
        ' "-" (1). Any other length shows the message and keeps the dialog open.
        If txtOutput.Text.Length = 11 OrElse txtOutput.Text.Length = 13 _
            OrElse txtOutput.Text.Length = 1 Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Else
            CType(ManagerApplication.Singleton.Resources, Alnovik.ApplicationFramework.AppResources).ShowMessage("Only 6-4 or 8-4 input mask is allowed.", _
               ManagerApplication.Singleton.Resources.Strings.Error_HdrVisitorInformation)
        End If

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub txtInputMaskleft_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtInputMaskleft.TextChanged, txtInputMaskright.TextChanged
        ' Both mask boxes raise this handler, so the hyphen is added even when both boxes are
        ' empty.
        txtOutput.Text = txtInputMaskleft.Text & "-" & txtInputMaskright.Text
    End Sub

    Private Sub AddUDFFieldFormat_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Places each label 5 pixels to the left of its text box.
        lblInputMask.Left = txtInputMaskleft.Left - lblInputMask.Width - 5
        lblOutput.Left = txtOutput.Left - lblOutput.Width - 5

    End Sub

    Private Sub opt10digit_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles opt10digit.CheckedChanged

        txtInputMaskleft.Text = "YYMMDD"
        txtInputMaskright.Text = "XXXX"

    End Sub

    Private Sub opt12Digit_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles opt12Digit.CheckedChanged

        txtInputMaskleft.Text = "YYYYMMDD"
        txtInputMaskright.Text = "XXXX"

    End Sub

    Private Sub optNone_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optNone.CheckedChanged

        ' Clearing both boxes leaves the output as "-", which OK accepts.
        txtInputMaskleft.Text = ""
        txtInputMaskright.Text = ""

    End Sub

#End Region

End Class
