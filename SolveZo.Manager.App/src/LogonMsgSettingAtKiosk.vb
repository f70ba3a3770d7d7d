' Edits the kiosk logon message for each kiosk module and each visitor language, and writes
' changes straight into the LocationVisitorScreenSettings object passed to the constructor. The
' constructor fills the language combo, localizes captions and then fills the module combo.
' Selecting a module loads the matching LoginMsgAtKioskSetting into _objSetting and into the
' editor. Changing the language reloads the editor from _objSetting. OK writes the background
' color and the text for the currently selected language back, then closes. Double-clicking a
' macro field in the tree inserts its tag into the text, and a preview panel shows the message
' with the chosen colors.
Imports SolveZo.BusinessObjects
Imports Alnovik.ApplicationFramework
Imports SolveZo.Common

Public Class LogonMsgSettingAtKiosk

    ''' <summary>
    ''' Caption for the root node of the macro field tree. LocalizePage sets it in the constructor
    ''' and the Load handler reads it, so it must be set before the form loads.
    ''' </summary>
    Private _firstNodeText As String = String.Empty
    ''' <summary>
    ''' Settings object supplied by the caller. Entries in its LoginMsgAtKioskSettings list are
    ''' added and changed in place; no copy is made.
    ''' </summary>
    Private _locationVisitorScreenSettings As BusinessObjects.LocationVisitorScreenSettings
    ''' <summary>
    ''' Setting entry for the module selected in cmbModule, found or created by FillModuleData and
    ''' btnOK_Click. The language change handler reads it, so it must be assigned before a language
    ''' is selected.
    ''' </summary>
    Private _objSetting As LoginMsgAtKioskSetting

    ''' <summary>
    ''' Creates the form for the given location visitor screen settings
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New(ByVal locationVisitorScreenSettings As LocationVisitorScreenSettings)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        _locationVisitorScreenSettings = locationVisitorScreenSettings

        ' Add any initialization after the InitializeComponent() call.

        LoadLanguage()
        LocalizePage()

        ' FillModule must run after LoadLanguage. Selecting the first module runs FillModuleData,
        ' which sets cmbLanguage.SelectedIndex to 0 and so needs the language items to be present.
        FillModule()
    End Sub

    ''' <summary>
    ''' Function To fill module data according to module name
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub FillModuleData()

        ' Assumes a module is selected. FillModule selects index 0, so this holds once the form is
        ' constructed.
        Dim m_Id As Integer = DirectCast(cmbModule.SelectedItem, LogonMsgSettingAtKioskModule).Id
        Dim m_ModuleName As String = DirectCast(cmbModule.SelectedItem, LogonMsgSettingAtKioskModule).ModuleName
        ' Find-or-create by ModuleId. A newly created entry is added to the shared list at once,
        ' so it stays there even if the dialog is later cancelled.
        _objSetting = _locationVisitorScreenSettings.LoginMsgAtKioskSettings.Find(Function(p) p.ModuleId = m_Id)
        If _objSetting Is Nothing Then
            _objSetting = New LoginMsgAtKioskSetting
            _objSetting.ModuleId = m_Id
            _objSetting.ModuleName = m_ModuleName
            _locationVisitorScreenSettings.LoginMsgAtKioskSettings.Add(_objSetting)
        End If

        ' The color is stored per module, not per language. The button's BackColor holds the
        ' working value that OK and the preview read later.
        btnBackgroundColor.BackColor = _objSetting.LoginMsgAtKioskBodyColor.ActualColor
        txtMsgAtKiosk.RTBBackColor = _objSetting.LoginMsgAtKioskBodyColor.ActualColor

        txtMsgAtKiosk.RichText = _objSetting.MsgTextAtKioskEng

        ' If the index was already 0, no SelectedIndexChanged fires, so the Select Case below is
        ' still needed to load the text. If the index changed, the change handler has already
        ' loaded the same values.
        cmbLanguage.SelectedIndex = 0
        Select Case DirectCast(cmbLanguage.SelectedItem, VisitorLanguage).ID
            Case "_language_id_swe" : txtMsgAtKiosk.RTFText = _objSetting.MsgTextAtKioskSwe
            Case "_language_id_no" : txtMsgAtKiosk.RTFText = _objSetting.MsgTextAtKioskNor
            Case "_language_id_den" : txtMsgAtKiosk.RTFText = _objSetting.MsgTextAtKioskDen
            Case "_language_id_ger" : txtMsgAtKiosk.RTFText = _objSetting.MsgTextAtKioskGer
            Case "_language_id_pol" : txtMsgAtKiosk.RTFText = _objSetting.MsgTextAtKioskPol
            Case "_language_id_aus" : txtMsgAtKiosk.RTFText = _objSetting.MsgTextAtKioskAus
            Case "_language_id_fin" : txtMsgAtKiosk.RTFText = _objSetting.MsgTextAtKioskFin
            Case "_language_id_lat" : txtMsgAtKiosk.RTFText = _objSetting.MsgTextAtKioskLat
            Case "_language_id_est" : txtMsgAtKiosk.RTFText = _objSetting.MsgTextAtKioskEst
            Case "_language_id_itl" : txtMsgAtKiosk.RTFText = _objSetting.MsgTextAtKioskItl
            ' Else covers English and any language ID not listed above.
            Case Else : txtMsgAtKiosk.RTFText = _objSetting.MsgTextAtKioskEng
        End Select

    End Sub

    ''' <summary>
    ''' Function to localize page
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub LocalizePage()

        With ManagerApplication.Singleton.Resources.Strings
            Me.Text = .LogonMsgSettingAtKiosk_Text
            lblBackgroundColor.Text = .CreateSurveyUI_lblBackgroundColor
            lblLanguage.Text = .LocalSettingsUI_lblLanguage
            btnOK.Text = .ButtonOK
            btnPreviewOK.Text = .ButtonOK
            btnCancel.Text = .ButtonCancel
            btnPreview.Text = .EditSurveyUI_btnPreview

            ' Localize treeview
            _firstNodeText = .BadgePrintSettingUI_treeFields

            'locaize module label
            lblModulename.Text = .CreateSurveyUI_lblModulename
            ' Places the module combo 5 pixels to the right of its label, so it follows the label
            ' after the caption is replaced.
            cmbModule.Left = lblModulename.Right + 5
        End With
    End Sub

    ''' <summary>
    ''' Function to Load languages combobox
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub LoadLanguage()
        ' Load language combo box
        cmbLanguage.Items.Clear()
        ' The items are the VisitorLanguage objects themselves; cmbLanguage_Format supplies the
        ' displayed name.
        For Each item As VisitorLanguage In ManagerApplication.Singleton.GlobalSettings.VisitorScreenLanguage.LanguageList
            cmbLanguage.Items.Add(item)
        Next

    End Sub

    ''' <summary>
    ''' Function to fill module data
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub FillModule()

        ' Three fixed modules with IDs 1, 2 and 4. The ID is the key matched against
        ' LoginMsgAtKioskSetting.ModuleId. The English literal name is kept when no application
        ' singleton is available.
        Dim visitorModule As New LogonMsgSettingAtKioskModule()
        visitorModule.Id = 1
        visitorModule.ModuleName = "Visitor Module"
        If ManagerApplication.SingletonAvailable Then
            visitorModule.ModuleName = ManagerApplication.Singleton.Resources.Strings.CreateSurveyUI_Visitormodule
        End If
        cmbModule.Items.Add(visitorModule)

        Dim courierModule As New LogonMsgSettingAtKioskModule()
        courierModule.Id = 2
        courierModule.ModuleName = "Courier Module"
        If ManagerApplication.SingletonAvailable Then
            courierModule.ModuleName = ManagerApplication.Singleton.Resources.Strings.CreateSurveyUI_Couriermodule
        End If
        cmbModule.Items.Add(courierModule)

        Dim queueModule As New LogonMsgSettingAtKioskModule()
        queueModule.Id = 4
        queueModule.ModuleName = "Queue Module"
        If ManagerApplication.SingletonAvailable Then
            queueModule.ModuleName = ManagerApplication.Singleton.Resources.Strings.CreateSurveyUI_Queuemodule
        End If
        cmbModule.Items.Add(queueModule)

        Dim allSetting As New List(Of LogonMsgSettingAtKioskModule)
        allSetting.Add(visitorModule)
        allSetting.Add(courierModule)
        allSetting.Add(queueModule)

        ' Load combo box
        cmbModule.Items.Clear()
        For Each item As LogonMsgSettingAtKioskModule In allSetting
            cmbModule.Items.Add(item)
        Next

        If cmbModule.Items.Count > 0 Then
            ' Selecting index 0 fires cmbModule_SelectedIndexChanged, which loads the first
            ' module's setting into the editor.
            cmbModule.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Function to load form data
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub LogonMsgSettingAtKiosk_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' A double-click inserts the selected node's tag into the message.
        AddHandler TreeFields.DoubleClick, AddressOf TreeColumnsVisitorConfirmMail_DoubleClick

        ' Load the list of visit occasion field
        Dim list As List(Of VisitOccasionMacroField) = ManagerCommon.GetVisitOccasionMacroField(ManagerApplication.Singleton.GlobalSettings, True)

        TreeFields.Nodes.Clear()

        ' Creates a single root node with an empty Tag. Every macro field becomes a child of it,
        ' with the macro text as caption and the macro field as Tag.
        With TreeFields.Nodes.Add(_firstNodeText)
            .Tag = String.Empty
        End With

        For Each item As VisitOccasionMacroField In list
            TreeFields.Nodes(0).Nodes.Add(item.MacroText).Tag = item.MacroField
        Next

        ' Sorts the nodes alphabetically by text at each level, then expands the whole tree.
        TreeFields.Sort()
        TreeFields.ExpandAll()

        ' Reuses the preview OK handler so the form starts with the preview panel hidden and sent
        ' back.
        btnPreviewOK_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Function to assign values in the button ok click event
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        ' Looks up the setting again for the selected module instead of relying on _objSetting,
        ' using the same find-or-create rule as FillModuleData.
        Dim m_Id As Integer = DirectCast(cmbModule.SelectedItem, LogonMsgSettingAtKioskModule).Id
        Dim m_ModuleName As String = DirectCast(cmbModule.SelectedItem, LogonMsgSettingAtKioskModule).ModuleName
        _objSetting = _locationVisitorScreenSettings.LoginMsgAtKioskSettings.Find(Function(p) p.ModuleId = m_Id)
        If _objSetting Is Nothing Then
            _objSetting = New LoginMsgAtKioskSetting
            _objSetting.ModuleId = m_Id
            _objSetting.ModuleName = m_ModuleName
            _locationVisitorScreenSettings.LoginMsgAtKioskSettings.Add(_objSetting)
        End If

        ' The color chosen with the background button is saved for the whole module.
        _objSetting.LoginMsgAtKioskBodyColor.SetColor(btnBackgroundColor.BackColor)

        ' Only the field for the currently selected language is written. Text edited under a
        ' language that was left earlier is not stored, because the language change handler only
        ' reloads.
        Select Case DirectCast(cmbLanguage.SelectedItem, VisitorLanguage).ID
            Case "_language_id_swe" : _objSetting.MsgTextAtKioskSwe = txtMsgAtKiosk.RTFText
            Case "_language_id_no" : _objSetting.MsgTextAtKioskNor = txtMsgAtKiosk.RTFText
            Case "_language_id_den" : _objSetting.MsgTextAtKioskDen = txtMsgAtKiosk.RTFText
            Case "_language_id_ger" : _objSetting.MsgTextAtKioskGer = txtMsgAtKiosk.RTFText
            Case "_language_id_pol" : _objSetting.MsgTextAtKioskPol = txtMsgAtKiosk.RTFText
            Case "_language_id_aus" : _objSetting.MsgTextAtKioskAus = txtMsgAtKiosk.RTFText
            Case "_language_id_fin" : _objSetting.MsgTextAtKioskFin = txtMsgAtKiosk.RTFText
            Case "_language_id_lat" : _objSetting.MsgTextAtKioskLat = txtMsgAtKiosk.RTFText
            Case "_language_id_est" : _objSetting.MsgTextAtKioskEst = txtMsgAtKiosk.RTFText
            Case "_language_id_itl" : _objSetting.MsgTextAtKioskItl = txtMsgAtKiosk.RTFText
            Case Else : _objSetting.MsgTextAtKioskEng = txtMsgAtKiosk.RTFText
        End Select

        ' Tells a ShowDialog caller that the settings object was updated.
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Function to cancel the click event
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Text edits are dropped, but any entry FillModuleData added to the settings list remains.
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Function to double click the tree column
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub TreeColumnsVisitorConfirmMail_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Nothing happens when no node is selected. Otherwise the tag is appended with one space
        ' on each side, e.g. tag X gives space, X, space; the root's empty tag adds just two
        ' spaces.
        If TreeFields.SelectedNode IsNot Nothing Then
            txtMsgAtKiosk.RTBText += " " + TreeFields.SelectedNode.Tag.ToString + " "
        End If
    End Sub

    ''' <summary>
    ''' Function to click background color button 
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub btnBackgroundColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBackgroundColor.Click
        ColorDlg.Color = btnBackgroundColor.BackColor
        ' Any result other than Cancel applies the color to both the button and the editor
        ' background. The button keeps it as the working value until OK.
        If ColorDlg.ShowDialog() <> Windows.Forms.DialogResult.Cancel Then
            btnBackgroundColor.BackColor = ColorDlg.Color
            txtMsgAtKiosk.RTBBackColor = btnBackgroundColor.BackColor
        End If
    End Sub

    ''' <summary>
    ''' Function to format the combobox language
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub cmbLanguage_Format(ByVal sender As Object, ByVal e As System.Windows.Forms.ListControlConvertEventArgs) Handles cmbLanguage.Format
        If e.DesiredType Is GetType(String) Then
            ' Shows LanguageDisplayName for VisitorLanguage items and falls back to ToString for
            ' anything else.
            e.Value = If(TypeOf e.ListItem Is VisitorLanguage, TryCast(e.ListItem, VisitorLanguage).LanguageDisplayName, e.ListItem.ToString())
        End If
    End Sub

    ''' <summary>
    ''' Function to format the module
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub cmbModule_Format(ByVal sender As Object, ByVal e As System.Windows.Forms.ListControlConvertEventArgs) Handles cmbModule.Format
        If e.DesiredType Is GetType(String) Then
            ' CType assumes every item is a LogonMsgSettingAtKioskModule, which holds because
            ' FillModule adds only those.
            e.Value = CType(e.ListItem, LogonMsgSettingAtKioskModule).ModuleName
        End If
    End Sub

    ''' <summary>
    ''' Function to change index of the language
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub cmbLanguage_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbLanguage.SelectedIndexChanged
        ' Reloads color and text from _objSetting without first storing what is in the editor.
        btnBackgroundColor.BackColor = _objSetting.LoginMsgAtKioskBodyColor.ActualColor
        txtMsgAtKiosk.RTBBackColor = _objSetting.LoginMsgAtKioskBodyColor.ActualColor

        ' The English text is put into RichText before RTFText receives the selected language's
        ' text.
        txtMsgAtKiosk.RichText = _objSetting.MsgTextAtKioskEng

        Select Case DirectCast(cmbLanguage.SelectedItem, VisitorLanguage).ID
            Case "_language_id_swe" : txtMsgAtKiosk.RTFText = _objSetting.MsgTextAtKioskSwe
            Case "_language_id_no" : txtMsgAtKiosk.RTFText = _objSetting.MsgTextAtKioskNor
            Case "_language_id_den" : txtMsgAtKiosk.RTFText = _objSetting.MsgTextAtKioskDen
            Case "_language_id_ger" : txtMsgAtKiosk.RTFText = _objSetting.MsgTextAtKioskGer
            Case "_language_id_pol" : txtMsgAtKiosk.RTFText = _objSetting.MsgTextAtKioskPol
            Case "_language_id_aus" : txtMsgAtKiosk.RTFText = _objSetting.MsgTextAtKioskAus
            Case "_language_id_fin" : txtMsgAtKiosk.RTFText = _objSetting.MsgTextAtKioskFin
            Case "_language_id_lat" : txtMsgAtKiosk.RTFText = _objSetting.MsgTextAtKioskLat
            Case "_language_id_est" : txtMsgAtKiosk.RTFText = _objSetting.MsgTextAtKioskEst
            Case "_language_id_itl" : txtMsgAtKiosk.RTFText = _objSetting.MsgTextAtKioskItl
            Case Else : txtMsgAtKiosk.RTFText = _objSetting.MsgTextAtKioskEng
        End Select


    End Sub

    ''' <summary>
    ''' Function to preview the message 
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click

        ' The preview uses the unsaved working color from the background button, not the stored
        ' setting.
        pnlPreview.BackColor = btnBackgroundColor.BackColor
        lblFormCloseTime.BackColor = btnBackgroundColor.BackColor
        rtfMsg.BackColor = btnBackgroundColor.BackColor

        rtfMsg.Rtf = txtMsgAtKiosk.RTFText

        ' A color equal to Nothing (Color.Empty) leaves the preview button's current color
        ' unchanged. The border color below follows the same rule.
        If _locationVisitorScreenSettings.ButtonColor.ActualColor = Nothing Then
        Else
            btnPreviewOK.BackColor = _locationVisitorScreenSettings.ButtonColor.ActualColor
        End If

        If _locationVisitorScreenSettings.ButtonBorderColor.ActualColor = Nothing Then

        Else
            btnPreviewOK.ExtraBorderColor = _locationVisitorScreenSettings.ButtonBorderColor.ActualColor
        End If

        If cmbLanguage.SelectedItem IsNot Nothing Then
            Dim language As VisitorLanguage = DirectCast(cmbLanguage.SelectedItem, VisitorLanguage)
            ' Joins the seconds value directly to the language's FingerScanPromptDialogCloseText
            ' element with no separator, e.g. 5 and text T give 5T.
            lblFormCloseTime.Text = _locationVisitorScreenSettings.SecondToShowMessageAtKiosk & language.GetElementValue("FingerScanPromptDialogCloseText")
        End If

        ' Brings the panel to the front before showing it so it covers the editor;
        ' btnPreviewOK_Click reverses both steps.
        pnlPreview.BringToFront()

        pnlPreview.Visible = True
    End Sub

    ''' <summary>
    ''' Function to click the preview ok button 
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub btnPreviewOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreviewOK.Click
        pnlPreview.Visible = False
        pnlPreview.SendToBack()
    End Sub

    ''' <summary>
    ''' Function to select the index of the combobox module 
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub cmbModule_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbModule.SelectedIndexChanged
        ' Each module change reloads the editor from that module's stored setting. Unsaved edits
        ' for the previous module are not written.
        FillModuleData()
    End Sub
End Class
