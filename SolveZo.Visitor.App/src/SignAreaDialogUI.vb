Public Class SignAreaDialogUI

    ''' <summary>
    ''' Stays 0 unless Next is clicked, including when the dialog is cancelled.
    ''' </summary>
    Public NoofCurve As Integer = 0
    ''' <summary>
    ''' constructor including visitor name that is added to the "Sign here:" label
    ''' </summary>


    Public Sub New(ByVal visitorName As String, ByVal visitorLanguage As SolveZo.BusinessObjects.VisitorLanguage)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        lblSignHere.Text = visitorLanguage.GetElementValue("SignHere") + " " + visitorName
        cntrlSignArea.ClearText = visitorLanguage.GetElementValue("SignClear")
        btnCancel.Text = visitorLanguage.GetElementValue("SignCancel")
        btnNext.Text = visitorLanguage.GetElementValue("SignNext")
        cntrlSignArea.InfoText = visitorLanguage.GetElementValue("SignInfoText")
    End Sub

    ''' <summary>
    ''' Next button records the number of curves drawn and leaves the dialog as OK
    ''' </summary>

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click

        Me.NoofCurve = cntrlSignArea.draw.Curves.Count
        ' The designer gives btnNext a Cancel result, so OK must be set here or the caller would
        ' see the signature as cancelled.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Cancel button does NOT save the signature and leaves the dialog as canceled
    ''' </summary>

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub cntrlSignArea_ImageDrawn(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cntrlSignArea.ImageDrawn
        ' Recomputed on every drawn image, so Next is enabled only while at least one curve
        ' exists.
        btnNext.Enabled = cntrlSignArea.draw.Curves.Count > 0
    End Sub
End Class
