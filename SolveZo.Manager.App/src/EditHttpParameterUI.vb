' Provides a dialog for editing one HTTP parameter as a name and value pair, where the value can
' hold placeholder tokens. On load it localizes the labels and fills the insert drop-down with
' menu items, each carrying its token in Tag. Clicking an item inserts that token at the caret of
' the value box. Callers set and read ParameterName and ParameterValue around ShowDialog and check
' DialogResult.
Imports SolveZo.BusinessObjects
Imports SolveZo.Common
Imports SolveZo.BusinessServices

Public Class EditHttpParameterUI

    Private Sub EditHttpParameterUI_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.txtParameterName.Select()
        ' The drop-down items are built here, so the token menu is filled only once the form has
        ' loaded.
        Me.Localize()
    End Sub

    Private Sub Localize()
        With ManagerApplication.Singleton.Resources.Strings
            Me.btnOK.Text = .ButtonOK
            Me.btnCancel.Text = .ButtonCancel
            Me.hdrTop.InfoHeaderText = .EditHttpParameterUI_InfoTextHeader
            Me.hdrTop.InfoText = .EditHttpParameterUI_InfoTextHeader

            Me.lblParameterName.Text = .EditHttpParameterUI_lblParameterName
            Me.lblParameterValue.Text = .EditHttpParameterUI_lblParameterValue
            Me.tsbInsertSpecialText.Text = .HostMessagingSettingsUI_InsertSpecialText

            CreateMacroFields(Me.tsbInsertSpecialText)
        End With
    End Sub

    ''' <summary>
    ''' The visible text is the localized label, while Tag holds the literal token that the click
    ''' handler inserts.
    ''' </summary>
    Private Function GetDropDownItem(ByVal text As String, ByVal macroText As String) As ToolStripMenuItem
        Dim o As New ToolStripMenuItem(text)
        o.Tag = macroText

        Return o
    End Function

    Private Sub tsbInsertSpecialText_DropDownItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles tsbInsertSpecialText.DropDownItemClicked
        ' The DirectCast holds because every drop-down item is created by GetDropDownItem as a
        ' ToolStripMenuItem.
        Dim o As ToolStripMenuItem = DirectCast(e.ClickedItem, ToolStripMenuItem)

        SetMacro(Me.txtParameterValue, o.Tag.ToString)
    End Sub

    Private Sub SetMacro(ByVal tb As TextBox, ByVal macro As String)
        ' The caret is saved first because assigning Text moves it. For "id=" with the caret at 3,
        ' inserting "{#username#}" (12 chars) puts the caret at 15. Any selected text is kept, not
        ' replaced.
        Dim iPos As Integer = tb.SelectionStart
        tb.Text = tb.Text.Insert(iPos, macro)
        tb.SelectionStart = iPos + macro.Length
        tb.Focus()
    End Sub

    Private Sub CreateMacroFields(ByVal tsb As ToolStripDropDownButton)
        With ManagerApplication.Singleton.Resources.Strings
            tsb.DropDownItems.Add(GetDropDownItem(.HostMessagingSettingsUI_UserName, "{#username#}"))
            tsb.DropDownItems.Add(GetDropDownItem(.HostMessagingSettingsUI_Password, "{#password#}"))
            tsb.DropDownItems.Add(GetDropDownItem(.HostMessagingSettingsUI_MobileNumber, "{#mobilenumber#}"))
            tsb.DropDownItems.Add(GetDropDownItem(.HostMessagingSettingsUI_Message, "{#message#}"))

            ' Tokens from here on use the #Name# form rather than {#name#}. Both are inserted
            ' exactly as written.
            tsb.DropDownItems.Add(GetDropDownItem(.VisitOccasionListUI_lvwOccasionsVisitorsCellPhoneSourceCol, "#VisitorCellphone#"))
            tsb.DropDownItems.Add(GetDropDownItem(.VisitOccasionListUI_lvwOccasionsVisitorsCompanySourceCol, "#VisitorCompany#"))
            tsb.DropDownItems.Add(GetDropDownItem(.VisitOccasionListUI_lvwOccasionsVisitorsDescriptionSourceCol, "#VisitorDescription#"))
            tsb.DropDownItems.Add(GetDropDownItem(.VisitOccasionListUI_lvwOccasionsVisitorsEmailSourceCol, "#VisitorEmail#"))
            tsb.DropDownItems.Add(GetDropDownItem(.VisitOccasionListUI_lvwOccasionsVisitorsLocationSourceCol, "#VisitorLocation#"))
            tsb.DropDownItems.Add(GetDropDownItem(.VisitOccasionListUI_lvwOccasionsVisitorCol, "#VisitorName#"))
            tsb.DropDownItems.Add(GetDropDownItem(.VisitOccasionListUI_lvwOccasionsVisitorsPhoneSourceCol, "#VisitorPhone#"))
        End With
    End Sub
    ''' <summary>
    ''' Reads and writes the text box directly with no trimming.
    ''' </summary>
    Public Property ParameterName() As String
        Get
            Return Me.txtParameterName.Text
        End Get
        Set(ByVal value As String)
            Me.txtParameterName.Text = value
        End Set
    End Property

    Public Property ParameterValue() As String
        Get
            Return Me.txtParameterValue.Text
        End Get
        Set(ByVal value As String)
            Me.txtParameterValue.Text = value
        End Set
    End Property

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Setting DialogResult before closing makes ShowDialog return OK to the caller.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub txtParameterValue_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtParameterValue.TextChanged
        ' OK depends only on the value, so a whitespace-only value disables it while an empty name
        ' does not.
        Me.btnOK.Enabled = Not String.IsNullOrEmpty(Me.txtParameterValue.Text.Trim)
    End Sub
End Class
