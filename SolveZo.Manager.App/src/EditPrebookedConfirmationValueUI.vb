''' <summary>
''' A dialog for editing a prebooked confirmation, including an optional email with a subject and
''' message body. Load localizes every caption, then enables the email controls according to
''' chkSendMail. The tree lists the placeholder tokens that can go into the message body. When the
''' body loses focus, its caret position is saved into _bodytxtPos, and a double-click on a tree
''' node inserts that node's token at the saved position. OK and Cancel only set DialogResult and
''' close the form, so the caller reads the results from the controls.
''' </summary>
Public Class EditPrebookedConfirmationValueUI : Implements Alnovik.ApplicationFramework.ILocalizable

#Region " Private variables "
    ''' <summary>
    ''' Holds the localized caption of the tree's root node, which is assigned each time Localize
    ''' runs.
    ''' </summary>
    Private _firstNodeText As String = String.Empty
    ''' <summary>
    ''' The caret index in txtMessageBody at the moment it last lost focus, used as the insertion
    ''' point for tokens. It starts at 0, so a token inserted before the body has ever been focused
    ''' goes at the start of the text.
    ''' </summary>
    Private _bodytxtPos As Integer = 0
#End Region

#Region " Private event handlers "

    Private Sub EditPrebookedConfirmationValueUI_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Localize()
        ' This runs once at load because CheckedChanged fires only when the value changes, and the
        ' initial state of the checkbox would otherwise leave the email controls in their designer
        ' state.
        SynchControls()
    End Sub

#End Region

#Region " ILocalizable methods "

    Public Sub Localize() Implements Alnovik.ApplicationFramework.ILocalizable.Localize
        With ManagerApplication.Singleton.Resources.Strings
            Me.Text = .EditPrebookedConfirmationValueUI_Text
            Me.lblInfoTextHeader.Text = .EditPrebookedConfirmationValueUI_lblInfoTextHeader
            Me.lblInfoText.Text = .EditPrebookedConfirmationValueUI_lblInfoText
            Me.chkSendMail.Text = .EditPrebookedConfirmationValueUI_chkSendMail
            Me.chkVisiblePrebooking.Text = .EditPrebookedConfirmationValueUI_chkActivatePrebooking
            Me.chkDeletePrebooking.Text = .EditPrebookedConfirmationValueUI_chkDeletePrebooking
            Me.chkUnactivateVisitor.Text = .EditPrebookedConfirmationValueUI_chkUnactivateVisitor
            Me.lblEmailIDs.Text = .EditPrebookedConfirmationValueUI_lblEmailIDs
            Me.chkSendMailToHost.Text = .EditPrebookedConfirmationValueUI_chkSendMailToHost
            Me.lblHeader.Text = .EditPrebookedConfirmationValueUI_lblHeader
            Me.lblMessage.Text = .EditPrebookedConfirmationValueUI_lblMessage
            Me.chkActive.Text = .EditPrebookedConfirmationValueUI_chkActive
            Me.lblInsertSpecialText.Text = .EditPrebookedConfirmationValueUI_lblInsertSpecialText

            ' Add all columns to treeview
            Me.TreeColumnsMail.Nodes.Clear()
            ' The tree is cleared just before this, so calling Localize again rebuilds the tree
            ' rather than adding a second set of nodes.
            Me._firstNodeText = .BadgePrintSettingUI_treeFields
            ' The root node's Tag is an empty string, so double-clicking the root inserts only the
            ' two padding spaces.
            Me.TreeColumnsMail.Nodes.Add(_firstNodeText).Tag = ""

            'Host
            Me.TreeColumnsMail.Nodes(0).Nodes.Add(.BadgePrintSettingUI_Barcode).Tag = "#Barcode#"
            ' For each child, the displayed text is a localized caption and the Tag holds the
            ' literal #token# that gets written into the message body.
            Me.TreeColumnsMail.Nodes(0).Nodes.Add(.BadgePrintSettingUI_VisitorBarcode).Tag = "#VisitorBarcode#"
            Me.TreeColumnsMail.Nodes(0).Nodes.Add(.VisitOccasionListUI_lvwOccasionsVisitorBookedByCol).Tag = "#BookedBy#"
            Me.TreeColumnsMail.Nodes(0).Nodes.Add(.VisitOccasionListUI_lvwOccasionsVisitorBuildingCol).Tag = "#Building#"
            Me.TreeColumnsMail.Nodes(0).Nodes.Add(.VisitOccasionListUI_lvwOccasionsHostCellPhoneSourceCol).Tag = "#HostCellPhone#"
            Me.TreeColumnsMail.Nodes(0).Nodes.Add(.VisitOccasionListUI_lvwOccasionsHostCompanySourceCol).Tag = "#HostCompany#"
            Me.TreeColumnsMail.Nodes(0).Nodes.Add(.VisitOccasionListUI_lvwOccasionsHostDepartmentSourceCol).Tag = "#HostDepartment#"
            Me.TreeColumnsMail.Nodes(0).Nodes.Add(.VisitOccasionListUI_lvwOccasionsHostEmailSourceCol).Tag = "#HostEmail#"
            Me.TreeColumnsMail.Nodes(0).Nodes.Add(.VisitOccasionListUI_lvwOccasionsHostLocationSourceCol).Tag = "#HostLocation#"
            Me.TreeColumnsMail.Nodes(0).Nodes.Add(.VisitOccasionListUI_lvwOccasionsHostCol).Tag = "#HostName#"
            Me.TreeColumnsMail.Nodes(0).Nodes.Add(.VisitOccasionListUI_lvwOccasionsHostPhoneSourceCol).Tag = "#HostPhone#"
            Me.TreeColumnsMail.Nodes(0).Nodes.Add(.VisitorMessagingSettingsUI_TreeNodePrebookDate).Tag = "#PrebookDateTime#"
            Me.TreeColumnsMail.Nodes(0).Nodes.Add(.VisitorMessagingSettingsUI_TreeNodePrebookTime).Tag = "#PrebookTime#"
            Me.TreeColumnsMail.Nodes(0).Nodes.Add(.BadgePrintSettingsUI_lblLogo).Tag = "#Logo#"
            Me.TreeColumnsMail.Nodes(0).Nodes.Add(.VisitOccasionListUI_lvwOccasionsVisitorMeetingNameCol).Tag = "#MeetingName#"
            Me.TreeColumnsMail.Nodes(0).Nodes.Add(.BadgePrintSettingUI_QRCode).Tag = "#QRCode#"
            Me.TreeColumnsMail.Nodes(0).Nodes.Add(.VisitOccasionListUI_lvwOccasionsVisitorRoomCol).Tag = "#Room#"
            Me.TreeColumnsMail.Nodes(0).Nodes.Add(.VisitOccasionListUI_lvwOccasionsValidToCol).Tag = "#ValidToDate#"
            Me.TreeColumnsMail.Nodes(0).Nodes.Add(.VisitorMessagingSettingsUI_VisitOccasionID).Tag = "#VisitOccasionID#"
            Me.TreeColumnsMail.Nodes(0).Nodes.Add(.VisitorMessagingSettingsUI_VisitorID).Tag = "#VisitorID#"

            'Visitor
            Me.TreeColumnsMail.Nodes(0).Nodes.Add(.VisitOccasionListUI_lvwOccasionsVisitorsCellPhoneSourceCol).Tag = "#VisitorCellphone#"
            Me.TreeColumnsMail.Nodes(0).Nodes.Add(.VisitOccasionListUI_lvwOccasionsVisitorsCompanySourceCol).Tag = "#VisitorCompany#"
            Me.TreeColumnsMail.Nodes(0).Nodes.Add(.VisitOccasionListUI_lvwOccasionsVisitorsDescriptionSourceCol).Tag = "#VisitorDescription#"
            Me.TreeColumnsMail.Nodes(0).Nodes.Add(.VisitOccasionListUI_lvwOccasionsVisitorsEmailSourceCol).Tag = "#VisitorEmail#"
            Me.TreeColumnsMail.Nodes(0).Nodes.Add(.VisitOccasionListUI_lvwOccasionsVisitorsLocationSourceCol).Tag = "#VisitorLocation#"
            Me.TreeColumnsMail.Nodes(0).Nodes.Add(.VisitOccasionListUI_lvwOccasionsVisitorCol).Tag = "#VisitorName#"
            Me.TreeColumnsMail.Nodes(0).Nodes.Add(.VisitOccasionListUI_lvwOccasionsVisitorsPhoneSourceCol).Tag = "#VisitorPhone#"

            'ParkingTicket
            Me.TreeColumnsMail.Nodes(0).Nodes.Add(.VisitOccasionListUI_lvwOccasionsParkingTicketResponseCol).Tag = "#PartkingTicketResponse#"

        End With

        ' Sort orders every level by the localized node text, so the on-screen order follows the
        ' current language and not the Host, Visitor and ParkingTicket grouping used in the code
        ' above.
        Me.TreeColumnsMail.Sort()
        Me.TreeColumnsMail.ExpandAll()

    End Sub

#End Region

#Region " Private methods "
    ''' <summary>
    ''' Each email-related control takes its enabled state directly from chkSendMail.Checked, so
    ''' unchecking it disables the recipients box, the host option, the subject, the body and the
    ''' token tree together.
    ''' </summary>
    Private Sub SynchControls()
        Me.txtEmailIDs.Enabled = Me.chkSendMail.Checked
        Me.chkSendMailToHost.Enabled = Me.chkSendMail.Checked
        Me.txtSubject.Enabled = Me.chkSendMail.Checked
        Me.txtMessageBody.Enabled = Me.chkSendMail.Checked
        Me.TreeColumnsMail.Enabled = Me.chkSendMail.Checked
    End Sub

    Private Sub chkSendMail_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSendMail.CheckedChanged
        SynchControls()
    End Sub
    Private Sub txtMessageBody_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMessageBody.Leave
        ' Clicking the tree moves focus away from the body, so this handler captures the caret
        ' before the double-click handler reads it.
        Me._bodytxtPos = Me.txtMessageBody.SelectionStart
    End Sub
    Private Sub TreeColumnsMail_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TreeColumnsMail.DoubleClick
        If Not Me.TreeColumnsMail.SelectedNode Is Nothing Then
            ' The token is padded with a space on each side. For example, with "Hello world",
            ' position 5 and tag "#Room#", the result is "Hello #Room#  world".
            Me.txtMessageBody.Text = Me.txtMessageBody.Text.Insert(Me._bodytxtPos, " " + Me.TreeColumnsMail.SelectedNode.Tag.ToString + " ")
            ' The caret is placed after the trailing space: 5 + 6 + 2 = 13 in the example.
            ' Focusing the body afterwards means the next click on the tree triggers Leave again
            ' and records this new position.
            Me.txtMessageBody.SelectionStart = Me._bodytxtPos + Me.TreeColumnsMail.SelectedNode.Tag.ToString.Length + 2
            Me.txtMessageBody.Focus()
        End If
    End Sub
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        ' Setting DialogResult lets a caller that opened the form with ShowDialog see OK, and the
        ' controls keep their values for it to read.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
#End Region

End Class
