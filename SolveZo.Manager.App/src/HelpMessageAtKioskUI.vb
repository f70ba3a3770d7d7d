' Edits the kiosk help message for one location's visitor screen settings: a background colour, a
' rich-text message stored separately per visitor language, and whether a help SMS is active. The
' constructor fills the language list and loads the matching stored text, and Load builds a tree
' of macro fields that can be appended to the message. The settings object passed in is changed in
' place, by OK for colour, text and SMS flag, and by the SMS dialog for its own fields. A preview
' panel overlays the form and is hidden at load.
#Region "Imports"
Imports SolveZo.Common
Imports SolveZo.BusinessObjects
#End Region

Public Class HelpMessageAtKioskUI

	''' <summary>
	''' Caption of the tree's root node; LocalizePage sets it in the constructor, so it is ready
	''' before Load builds the tree.
	''' </summary>
	Private _firstNodeText As String = String.Empty
	''' <summary>
	''' Language remembered by ShowCurrentLanguageText and written back by SetCurrentLanguageText,
	''' which does nothing while it is still Nothing.
	''' </summary>
	Private _selectedLanguage As VisitorLanguage = Nothing
    Private _locationVisitorScreenSettings As LocationVisitorScreenSettings
	''' <summary>
	''' True while the constructor fills the combo, so cmbLanguage_SelectedIndexChanged ignores
	''' index changes raised before the editor and texts are set up.
	''' </summary>
	Private _loading As Boolean = False

	Public Sub New(ByVal locationVisitorScreenSettings As LocationVisitorScreenSettings)

		' This call is required by the Windows Form Designer.
		InitializeComponent()

		' LoadLanguage sets SelectedIndex, which raises SelectedIndexChanged; the flag makes that
		' handler return early.
		_loading = True

		_locationVisitorScreenSettings = locationVisitorScreenSettings
		btnBackgroundColor.BackColor = _locationVisitorScreenSettings.HelpMessageAtKioskBodyColor.ActualColor
		txtMsgAtKiosk.RTBBackColor = _locationVisitorScreenSettings.HelpMessageAtKioskBodyColor.ActualColor

		LoadLanguage()
		LocalizePage()
		_loading = False

		' The stored text is loaded explicitly below rather than through SelectedIndexChanged,
		' which is suppressed or not raised when the index stays at 0.
		If (cmbLanguage.Items.Count > 0) Then
			cmbLanguage.SelectedIndex = 0
		End If

		txtMsgAtKiosk.RichText = _locationVisitorScreenSettings.HelpMsgTextAtKioskEng
		' Picks the stored text by language ID; any ID not listed here, including English, falls
		' to the English text.
		Select Case (DirectCast(cmbLanguage.SelectedItem, SolveZo.BusinessObjects.VisitorLanguage).ID)
			Case "_language_id_swe"
				txtMsgAtKiosk.RTFText = _locationVisitorScreenSettings.HelpMsgTextAtKioskSwe
			Case "_language_id_no"
				txtMsgAtKiosk.RTFText = _locationVisitorScreenSettings.HelpMsgTextAtKioskNor
			Case "_language_id_den"
				txtMsgAtKiosk.RTFText = _locationVisitorScreenSettings.HelpMsgTextAtKioskDen
			Case "_language_id_ger"
				txtMsgAtKiosk.RTFText = _locationVisitorScreenSettings.HelpMsgTextAtKioskGer
			Case "_language_id_pol"
				txtMsgAtKiosk.RTFText = _locationVisitorScreenSettings.HelpMsgTextAtKioskPol
			Case "_language_id_aus"
				txtMsgAtKiosk.RTFText = _locationVisitorScreenSettings.HelpMsgTextAtKioskAus
			Case "_language_id_fin"
				txtMsgAtKiosk.RTFText = _locationVisitorScreenSettings.HelpMsgTextAtKioskFin
			Case "_language_id_lat"
				txtMsgAtKiosk.RTFText = _locationVisitorScreenSettings.HelpMsgTextAtKioskLat
			Case "_language_id_est"
				txtMsgAtKiosk.RTFText = _locationVisitorScreenSettings.HelpMsgTextAtKioskEst
			Case "_language_id_itl"
				txtMsgAtKiosk.RTFText = _locationVisitorScreenSettings.HelpMsgTextAtKioskItl
			Case Else
				txtMsgAtKiosk.RTFText = _locationVisitorScreenSettings.HelpMsgTextAtKioskEng
		End Select

		' Set before Load attaches the CheckedChanged handler, so the button state is synced
		' directly here.
		chkActivateHelpSms.Checked = _locationVisitorScreenSettings.ActivateHelpSms
		btnActivateHelpSms.Enabled = chkActivateHelpSms.Checked
    End Sub

    Private Sub HelpMessageAtKioskUI_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Handlers are attached here rather than with Handles, so the constructor's Checked
        ' assignment does not reach chkActivateHelpSms_CheckedChanged.
        AddHandler TreeFields.DoubleClick, AddressOf TreeColumnsVisitorConfirmMail_DoubleClick
        AddHandler chkActivateHelpSms.CheckedChanged, AddressOf chkActivateHelpSms_CheckedChanged

        Dim visitOccasionMacroFields As List(Of VisitOccasionMacroField)
        visitOccasionMacroFields = ManagerCommon.GetVisitOccasionMacroField(ManagerApplication.Singleton.GlobalSettings, True)

        TreeFields.Nodes.Clear()
        ' The root node's Tag is an empty string, so double-clicking it appends only the
        ' surrounding spaces to the message.
        TreeFields.Nodes.Add(_firstNodeText).Tag = String.Empty

        For Each visitOccasionMacroField As VisitOccasionMacroField In visitOccasionMacroFields
            ' Each child shows the macro's display text but carries the macro field in Tag, which
            ' is what gets inserted into the message.
            TreeFields.Nodes.Item(0).Nodes.Add(visitOccasionMacroField.MacroText).Tag = visitOccasionMacroField.MacroField
        Next

        TreeFields.Sort()
        TreeFields.ExpandAll()

        ' Reuses the preview OK handler to start with the preview panel hidden behind the editor.
        btnPreviewOK_Click(sender, e) 'For hide the preview form
    End Sub

	Private Sub LocalizePage()
		Dim resources As ManagerStringTable = ManagerApplication.Singleton.Resources.Strings

		Me.Text = resources.VisitorScreenSettingsUI_HelpMessageSettingAtKiosk
		lblBackgroundColor.Text = resources.CreateSurveyUI_lblBackgroundColor
		lblLanguage.Text = resources.LocalSettingsUI_lblLanguage
		btnOK.Text = resources.ButtonOK
		btnPreviewOK.Text = resources.ButtonOK
		btnCancel.Text = resources.ButtonCancel
		btnPreview.Text = resources.EditSurveyUI_btnPreview
		_firstNodeText = resources.BadgePrintSettingUI_treeFields

		chkActivateHelpSms.Text = resources.VisitorScreenSettingsUI_chkActiveSms
		' Placed 5 pixels right of the checkbox after its text is localized, so a longer caption
		' does not overlap the button.
		btnActivateHelpSms.Left = chkActivateHelpSms.Right + 5

		resources = Nothing
	End Sub

	''' <summary>
	''' Fills the combo from the global language list in its stored order and selects the first
	''' entry.
	''' </summary>
	Private Sub LoadLanguage()
		cmbLanguage.Items.Clear()
		For Each language As VisitorLanguage In ManagerApplication.Singleton.GlobalSettings.VisitorScreenLanguage.LanguageList
			cmbLanguage.Items.Add(language)
		Next
		cmbLanguage.SelectedIndex = 0
	End Sub

    ''' <summary>
    ''' Only the text for the language selected at this moment is written back; SelectedIndexChanged
    ''' reloads the editor from the settings without storing the previous language's text.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' The chosen colour lives in the button's BackColor between the colour dialog and this
        ' point.
        _locationVisitorScreenSettings.HelpMessageAtKioskBodyColor.SetColor(btnBackgroundColor.BackColor)
        Select Case (DirectCast(cmbLanguage.SelectedItem, SolveZo.BusinessObjects.VisitorLanguage).ID)
            Case "_language_id_swe"
                _locationVisitorScreenSettings.HelpMsgTextAtKioskSwe = txtMsgAtKiosk.RTFText
            Case "_language_id_no"
                _locationVisitorScreenSettings.HelpMsgTextAtKioskNor = txtMsgAtKiosk.RTFText
            Case "_language_id_den"
                _locationVisitorScreenSettings.HelpMsgTextAtKioskDen = txtMsgAtKiosk.RTFText
            Case "_language_id_ger"
                _locationVisitorScreenSettings.HelpMsgTextAtKioskGer = txtMsgAtKiosk.RTFText
            Case "_language_id_pol"
                _locationVisitorScreenSettings.HelpMsgTextAtKioskPol = txtMsgAtKiosk.RTFText
            Case "_language_id_aus"
                _locationVisitorScreenSettings.HelpMsgTextAtKioskAus = txtMsgAtKiosk.RTFText
            Case "_language_id_fin"
                _locationVisitorScreenSettings.HelpMsgTextAtKioskFin = txtMsgAtKiosk.RTFText
            Case "_language_id_lat"
                _locationVisitorScreenSettings.HelpMsgTextAtKioskLat = txtMsgAtKiosk.RTFText
            Case "_language_id_est"
                _locationVisitorScreenSettings.HelpMsgTextAtKioskEst = txtMsgAtKiosk.RTFText
            Case "_language_id_itl"
                _locationVisitorScreenSettings.HelpMsgTextAtKioskItl = txtMsgAtKiosk.RTFText
            Case Else
                _locationVisitorScreenSettings.HelpMsgTextAtKioskEng = txtMsgAtKiosk.RTFText
        End Select

		_locationVisitorScreenSettings.ActivateHelpSms = chkActivateHelpSms.Checked

		' Setting DialogResult lets a caller using ShowDialog see OK; Cancel leaves this object as
		' it was, apart from changes made through the SMS dialog.
		Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Appends the double-clicked macro field to the end of the message, padded by a space each
    ''' side, so a Tag "X" adds " X ".
    ''' </summary>
    Private Sub TreeColumnsVisitorConfirmMail_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        If TreeFields.SelectedNode IsNot Nothing Then
            ' A temporary RichTextBox loads the current RTF so the insertion keeps existing
            ' formatting; its new RTF replaces the editor's.
            Using rtbAppend As New System.Windows.Forms.RichTextBox()
                rtbAppend.Rtf = txtMsgAtKiosk.RTFText
                rtbAppend.Select(rtbAppend.TextLength, 0)
                rtbAppend.SelectedText = " " & TreeFields.SelectedNode.Tag.ToString() & " "
                txtMsgAtKiosk.RTFText = rtbAppend.Rtf
            End Using
        End If
    End Sub

    Private Sub btnBackgroundColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBackgroundColor.Click
        ColorDlg.Color = btnBackgroundColor.BackColor

        ' Any result other than Cancel applies the colour to both the button, which stores it, and
        ' the editor background.
        If (ColorDlg.ShowDialog() <> DialogResult.Cancel) Then
            btnBackgroundColor.BackColor = ColorDlg.Color
            txtMsgAtKiosk.RTBBackColor = btnBackgroundColor.BackColor
        End If
    End Sub

    Private Sub cmbLanguage_Format(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ListControlConvertEventArgs) Handles cmbLanguage.Format
        If (e.DesiredType Is GetType(String)) Then
            ' Shows LanguageDisplayName for language items and falls back to ToString for anything
            ' else.
            e.Value = If(TypeOf e.ListItem Is VisitorLanguage, (TryCast(e.ListItem, VisitorLanguage)).LanguageDisplayName, e.ListItem.ToString())
        End If

    End Sub

    Private Sub cmbLanguage_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbLanguage.SelectedIndexChanged
        If _loading Then Exit Sub

        ' Replaces the editor contents with the stored text for the newly selected ID, with
        ' unlisted IDs showing the English text.
        Select Case (DirectCast(cmbLanguage.SelectedItem, SolveZo.BusinessObjects.VisitorLanguage).ID)
            Case "_language_id_swe"
                txtMsgAtKiosk.RTFText = _locationVisitorScreenSettings.HelpMsgTextAtKioskSwe
            Case "_language_id_no"
                txtMsgAtKiosk.RTFText = _locationVisitorScreenSettings.HelpMsgTextAtKioskNor
            Case "_language_id_den"
                txtMsgAtKiosk.RTFText = _locationVisitorScreenSettings.HelpMsgTextAtKioskDen
            Case "_language_id_ger"
                txtMsgAtKiosk.RTFText = _locationVisitorScreenSettings.HelpMsgTextAtKioskGer
            Case "_language_id_pol"
                txtMsgAtKiosk.RTFText = _locationVisitorScreenSettings.HelpMsgTextAtKioskPol
            Case "_language_id_aus"
                txtMsgAtKiosk.RTFText = _locationVisitorScreenSettings.HelpMsgTextAtKioskAus
            Case "_language_id_fin"
                txtMsgAtKiosk.RTFText = _locationVisitorScreenSettings.HelpMsgTextAtKioskFin
            Case "_language_id_lat"
                txtMsgAtKiosk.RTFText = _locationVisitorScreenSettings.HelpMsgTextAtKioskLat
            Case "_language_id_est"
                txtMsgAtKiosk.RTFText = _locationVisitorScreenSettings.HelpMsgTextAtKioskEst
            Case "_language_id_itl"
                txtMsgAtKiosk.RTFText = _locationVisitorScreenSettings.HelpMsgTextAtKioskItl
            Case Else
                txtMsgAtKiosk.RTFText = _locationVisitorScreenSettings.HelpMsgTextAtKioskEng
        End Select

    End Sub

    ''' <summary>
    ''' Loads the "HelpMessage" element of the selected language into the editor and remembers that
    ''' language for SetCurrentLanguageText.
    ''' </summary>
    Private Sub ShowCurrentLanguageText()
        If cmbLanguage.SelectedItem IsNot Nothing Then
            _selectedLanguage = DirectCast(cmbLanguage.SelectedItem, VisitorLanguage)
            txtMsgAtKiosk.RichText = _selectedLanguage.GetElementValue("HelpMessage")

        End If

    End Sub

    ''' <summary>
    ''' Stores the editor's RTF under "HelpMessage" on the language last loaded by
    ''' ShowCurrentLanguageText.
    ''' </summary>
    Private Sub SetCurrentLanguageText()
        If _selectedLanguage IsNot Nothing Then
            _selectedLanguage.SetElementValue("HelpMessage", txtMsgAtKiosk.RTFText)

        End If

    End Sub

    ''' <summary>
    ''' Renders the unsaved editor text with the current colours so it can be checked before OK.
    ''' </summary>
    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        If cmbLanguage.SelectedItem IsNot Nothing Then
            Dim selectedLanguage As VisitorLanguage = DirectCast(cmbLanguage.SelectedItem, VisitorLanguage)
            pnlPreview.BackColor = btnBackgroundColor.BackColor
            lblFormCloseTime.BackColor = btnBackgroundColor.BackColor
            rtfMsg.BackColor = btnBackgroundColor.BackColor
            rtfMsg.Rtf = txtMsgAtKiosk.RTFText

            ' Comparing with Nothing compares with the default Color, so the button keeps its
            ' designer colours when no button colour is set.
            If _locationVisitorScreenSettings.ButtonColor.ActualColor <> Nothing Then
                btnPreviewOK.BackColor = _locationVisitorScreenSettings.ButtonColor.ActualColor
            End If
            If _locationVisitorScreenSettings.ButtonBorderColor.ActualColor <> Nothing Then
                btnPreviewOK.ExtraBorderColor = _locationVisitorScreenSettings.ButtonBorderColor.ActualColor
            End If

            ' The close caption is the configured seconds, a space, then the selected language's
            ' close text, for example 10 and "X" give "10 X".
            lblFormCloseTime.Text = _locationVisitorScreenSettings.SecondToShowHelpMessageAtKiosk & " " & selectedLanguage.GetElementValue("FingerScanPromptDialogCloseText")
        End If
		' The panel is shown even when no language is selected, in which case it keeps its
		' previous contents.
		pnlPreview.BringToFront()
		pnlPreview.Visible = True
    End Sub

    Private Sub btnPreviewOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreviewOK.Click
        pnlPreview.Visible = False
        pnlPreview.SendToBack()
    End Sub

	''' <summary>
	''' The SMS settings button is usable only while the checkbox is ticked.
	''' </summary>
	Private Sub chkActivateHelpSms_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
		btnActivateHelpSms.Enabled = chkActivateHelpSms.Checked
	End Sub

	Private Sub btnActivateHelpSms_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnActivateHelpSms.Click
		Dim activateHelpSmsUI As ActivateHelpSmsUI = New ActivateHelpSmsUI()
		activateHelpSmsUI.txtReceiverMobNo.Text = _locationVisitorScreenSettings.ActivateHelpSmsReceiverMobileNo
		' The stored message keeps line breaks as the two characters backslash and n, because VB
		' string literals have no escapes; they are turned into real newlines for editing and back
		' on save, so "A\nB" edits as two lines.
		activateHelpSmsUI.txtActivateHelpSms.Text = _locationVisitorScreenSettings.ActivateHelpSmsReceiverMessage.Replace("\n", Environment.NewLine)
		activateHelpSmsUI.chkActivateHelpSmsVisitorMobile.Checked = _locationVisitorScreenSettings.ActivateHelpSmsVisitorMobNo
		If activateHelpSmsUI.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
			' These writes go straight to the settings object, so they remain even if this form is
			' later closed with Cancel.
			_locationVisitorScreenSettings.ActivateHelpSms = chkActivateHelpSms.Checked
			_locationVisitorScreenSettings.ActivateHelpSmsReceiverMobileNo = activateHelpSmsUI.txtReceiverMobNo.Text
			_locationVisitorScreenSettings.ActivateHelpSmsReceiverMessage = activateHelpSmsUI.txtActivateHelpSms.Text.Replace(Environment.NewLine, "\n")
			_locationVisitorScreenSettings.ActivateHelpSmsVisitorMobNo = activateHelpSmsUI.chkActivateHelpSmsVisitorMobile.Checked
		End If
	End Sub

End Class
