' Shows one GDPR rule's purpose and information, plus legal basis and deletion text from the
' caller, and raises RemoveRule when Remove is clicked.
Imports SolveZo.BusinessObjects
Public Class GDPRRuleItemTemplate
    Public GDPRRule As GDPRRule
    Public Sub New(ByVal mGDPRRule As GDPRRule, ByVal legalBasis As String, ByVal whenDeleted As String)
        InitializeComponent()
        GDPRRule = mGDPRRule
        txtPurpose.Text = mGDPRRule.Purpose
        txtWhatInformation.Text = mGDPRRule.UserInfo
        txtLegalBasis.Text = legalBasis
        txtWhenDeleted.Text = whenDeleted
    End Sub

    Private Sub btnRemove_Click(sender As Object, e As EventArgs) Handles btnRemove.Click
        ' Passes itself so a listener can tell which item to remove.
        RaiseEvent RemoveRule(Me)
    End Sub

    Public Event RemoveRule(ByVal item As GDPRRuleItemTemplate)
End Class
