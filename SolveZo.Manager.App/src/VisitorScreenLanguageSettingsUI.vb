' Lets the administrator edit the visitor-screen languages: which languages exist, their order,
' flag image, kiosk visibility, and each language's text for every screen element and user-defined
' field. ShowSettings clones the global language settings into _currentSettings, and every edit
' (add, delete, move, flag, kiosk check, grid cells) works on that copy. SynchPage rebuilds the
' language list and the text grid from the copy, first pulling pending grid edits back into the
' languages. ValidateSettings requires at least one kiosk-visible language, and UpdateSettings
' writes the grid and the copy back into GlobalSettings. Location visitor-screen settings are only
' read, to stop a location's kiosk default language from being deleted or hidden.
Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices
Imports Alnovik.ApplicationFramework

Public Class VisitorScreenLanguageSettingsUI
    Inherits GlobalSettingsPageBase

    Public Shared Provider As New GenericSingletonPageProvider(Of VisitorScreenLanguageSettingsUI)

    ''' <summary>
    ''' Working copy of the language settings. All edits on this page change this clone, and
    ''' GlobalSettings only sees them when UpdateSettings assigns it back.
    ''' </summary>
    Private _currentSettings As VisitorScreenLanguageSettings
    ''' <summary>
    ''' Held by reference, not cloned; it is only read, to find which languages a location uses as
    ''' its kiosk default.
    ''' </summary>
    Private _locationvisitorscreensetting As LocationVisitorScreenSettings.List

    Public Sub New()

        InitializeComponent()

        ' Lägg till alla initieringar under detta anrop.

    End Sub

    Protected Overrides Sub LocalizePage(ByVal strings As SolveZo.Common.ManagerStringTable)
        'Localize Page
        With strings
            btnSave.Text = .VisitorScreenSettingsUI_btnSave
            ' Unlike the other texts, this one is passed through ApplyMacros before use.
            btnSaveNClose.Text = .ApplyMacros(.EditADSettingUI_btnSaveNCloase)
            btnCancel.Text = .ButtonCancel
            hdrTop.InfoHeaderText = .VisitorScreenLanguageSettingsUI_hdrTopInfoHeaderText
            hdrTop.InfoText = .VisitorScreenLanguageSettingsUI_hdrTopInfoText
            btnAdd.Text = .VisitorScreenLanguageSettingsUI_btnAdd
            btnDel.Text = .VisitorScreenLanguageSettingsUI_btnDelete
            btnFlag.Text = .VisitorScreenLanguageSettingsUI_btnChangeFlag
            btnUp.Text = .VisitorScreenLanguageSettingsUI_btnMoveUp
            btnDown.Text = .VisitorScreenLanguageSettingsUI_btnMoveDown
            chkVisibleAtKiosk.Text = .VisitorScreenLanguageSettingsUI_chkIsVisibleAtKiosk
        End With
    End Sub

    Protected Overrides Sub ShowSettings()

        ' The handler is detached while the box is reset, so the reset does not run
        ' IsVisibleAtKiosk and write False into whichever language is selected.
        RemoveHandler chkVisibleAtKiosk.CheckedChanged, AddressOf chkVisibleAtKiosk_CheckedChanged
        chkVisibleAtKiosk.Checked = False
        AddHandler chkVisibleAtKiosk.CheckedChanged, AddressOf chkVisibleAtKiosk_CheckedChanged

        ' Order matters: SynchPage reads both _currentSettings and _locationvisitorscreensetting,
        ' so they must be filled first.
        CreateLanguageCopy()
        CreateVsiitorScreenSetting()
        SynchPage()
    End Sub

    Private Sub CreateLanguageCopy()
        Me._currentSettings = GlobalSettings.VisitorScreenLanguage.Clone()
    End Sub

    Private Sub CreateVsiitorScreenSetting()
        Me._locationvisitorscreensetting = GlobalSettings.LocationVisitorScreen
    End Sub

    ''' <summary>
    ''' Rebuilds the list with new LanguageListItem wrappers, one per language in list order, and
    ''' then the grid and buttons. It is called after every change to the working copy.
    ''' </summary>
    Private Sub SynchPage()
        lstLanguages.Items.Clear()

        For Each lang In Me._currentSettings.LanguageList
            lstLanguages.Items.Add(New LanguageListItem(lang))
        Next

        SynchGrid()
        SynchButtons()
    End Sub

    Private Sub SynchButtons()

        ' When nothing is selected the check box keeps its previous state, while delete, flag and
        ' move are disabled.
        btnAdd.Enabled = True 'always able to add a new lang


        If lstLanguages.SelectedItem IsNot Nothing Then


            ' Detached so that showing the selected language's value does not fire the change
            ' handler and write it straight back.
            RemoveHandler chkVisibleAtKiosk.CheckedChanged, AddressOf chkVisibleAtKiosk_CheckedChanged
            chkVisibleAtKiosk.Checked = CType(lstLanguages.SelectedItem, LanguageListItem).Language.IsVisibleAtKiosk
            AddHandler chkVisibleAtKiosk.CheckedChanged, AddressOf chkVisibleAtKiosk_CheckedChanged
        End If

        Dim flag As Boolean = (lstLanguages.SelectedItem IsNot Nothing)

        btnDel.Enabled = flag
        btnFlag.Enabled = flag
        btnUp.Enabled = flag
        btnDown.Enabled = flag
    End Sub

    ''' <summary>
    ''' Rebuilds the text grid from scratch: column 0 holds the element's display name, then one
    ''' LanguageGridViewColumn per language in LanguageList order, and one row per element key.
    ''' Rebuilding discards cell edits, so they are first written back into the language objects the
    ''' old columns refer to.
    ''' </summary>
    Private Sub SynchGrid()
        ' More than one row is treated as the grid already having been filled, so its contents are
        ' saved before being cleared.
        Dim hasRows = (grdData.Rows.Count > 1)
        If hasRows Then
            UpdateLanguagesFromGrid()
        End If

        grdData.Columns.Clear()
        grdData.Rows.Clear()

        grdData.Columns.Add("displayname", "Text")
        ' The name column is read-only and grey; only the language columns are edited.
        grdData.Columns(0).ReadOnly = True
        grdData.Columns(0).CellTemplate.Style.BackColor = SystemColors.Control

        For Each lang In Me._currentSettings.LanguageList
            grdData.Columns.Add(New LanguageGridViewColumn(lang))
        Next

        Dim fieldList = New Dictionary(Of String, String)

        ' Built-in header element ids go in first and use the key itself as the default name, so
        ' they win over a user-defined field with the same key.
        For Each key As String In VisitorLanguage.GetHeaderFieldsElementIds()
            AddNotExistingKeyName(fieldList, key, key)
        Next

        ' Only the six user-defined fields that are active add rows, together with the visible
        ' values of the list fields.
        With GlobalSettings.UserDefinedFields
            AddUserDefinedField(fieldList, .TextField1)
            AddUserDefinedField(fieldList, .TextField2)
            AddUserDefinedField(fieldList, .TextField3)
            AddUserDefinedField(fieldList, .ListField1)
            AddUserDefinedField(fieldList, .ListField2)
            AddUserDefinedField(fieldList, .ListField3)
        End With

        For Each key In fieldList.Keys

            Dim visibleFlag = True


            ' Special case for "ConnectVisit" and "EasyVisit"
            ' These business keys will be ignored in all brands except "ConnectVisit" and "EasyVisit" respectively.
            If key = "SolveZo" OrElse key = "ConnectVisit" OrElse key = "EasyVisit" Then

                ' For these brand keys only the one matching the running brand keeps its row. For
                ' example, under CNV "SolveZo" and "EasyVisit" are hidden while "ConnectVisit" is
                ' shown. A brand not listed leaves visibleFlag True.
                Select Case ManagerApplication.Singleton.ApplicationBrand
                    Case Common.SolveZoApplicationBase.ApplicationBrands.ACS
                        visibleFlag = (key = "SolveZo")
                    Case Common.SolveZoApplicationBase.ApplicationBrands.CNV
                        visibleFlag = (key = "ConnectVisit")
                    Case Common.SolveZoApplicationBase.ApplicationBrands.EV
                        visibleFlag = (key = "EasyVisit")
                    Case Common.SolveZoApplicationBase.ApplicationBrands.VRF
                        visibleFlag = (key = "VisitMe")

                End Select

            End If

            If visibleFlag Then
                Me.AddRow(key, GetRowName(key, fieldList(key)))
            End If

        Next

        If Not hasRows Then
            ' Columns are auto-sized only on the first fill, when the grid had no rows before.
            grdData.AutoResizeColumns()
        End If
    End Sub

    ''' <summary>
    ''' Returns the current name of a user-defined field whose ID matches the key, ignoring case.
    ''' Failing that, it returns the text of a list value found by the key, and otherwise the
    ''' default name. So a header key such as "X" with no matching field keeps "X" as its row name.
    ''' </summary>
    Private Function GetRowName(key As String, defaultName As String) As String
        key = key.ToLower()

        With GlobalSettings.UserDefinedFields
            ' Titeln på fältet kan ha ändrats. Men dessa ändringar sparas aldrig i 
            ' VisitorLanguage-objekt (dessa är inte bundna till administratörer).
            ' Trick: Vi kollar om en UDF med namnet finns och hämtar det namnet.
            For Each udf In .GetAllFields(False)
                If udf.ID.ToLower() = key Then
                    Return udf.Name
                End If
            Next

            ' Titeln på ett värde i en UDFList.Values ändrades. Den ändringen
            ' kommer heller inte att sparas i VisitorLanguage-objekt.
            ' Trick: Vi kollar om en UDFListValue med nyckeln finns och hämtar det värdets namn.
            Dim udfListValues = .FindListValue(key)
            If udfListValues IsNot Nothing Then
                Return udfListValues.Value
            End If

        End With

        Return defaultName
    End Function

    Private Sub AddUserDefinedField(keyNameList As Dictionary(Of String, String), udf As UserDefinedField)
        ' Inactive fields are skipped entirely, including all their list values.
        If udf.Active Then
            AddNotExistingKeyName(keyNameList, udf.ID, udf.Name)

            If TypeOf udf Is UserDefinedListField Then
                Dim udfList = CType(udf, UserDefinedListField)
                For Each udfListValue In udfList.List.Values
                    If udfListValue.Visible Then
                        AddNotExistingKeyName(keyNameList, udfListValue.ID, udfListValue.Value)
                    End If
                Next
            End If
        End If
    End Sub

    Private Sub AddNotExistingKeyName(keyNameList As Dictionary(Of String, String), key As String, name As String)
        ' A key is skipped if the dictionary already holds the same string or its lower-case form,
        ' so the first name added for a key is kept. Keys differing only in other case patterns,
        ' such as "NAME" when "Name" is present, are still both added.
        If Not keyNameList.ContainsKey(key) AndAlso Not keyNameList.ContainsKey(key.ToLower()) Then
            keyNameList.Add(key, name)
        End If
    End Sub

    ''' <summary>
    ''' The element key is stored in the row header, where UpdateLanguagesFromGrid reads it back.
    ''' Values follow LanguageList order, which matches the column order SynchGrid creates, so value
    ''' n+1 lands in language n's column.
    ''' </summary>
    Private Sub AddRow(elemKey As String, elemDisplayName As String)

        Dim index As Integer = grdData.Rows.Add()
        Dim row As DataGridViewRow = grdData.Rows(index)

        row.HeaderCell.Value = elemKey

        Dim list As New List(Of String)

        list.Add(elemDisplayName)

        For Each lang In Me._currentSettings.LanguageList
            list.Add(lang.GetElementValue(elemKey))
        Next

        row.SetValues(list.ToArray())
    End Sub

    'Update settings - save
    Protected Overrides Sub UpdateSettings()

        ' Grid edits are not copied into the languages until this point or the next rebuild, so
        ' they must be pulled in before the copy replaces the global settings.
        UpdateLanguagesFromGrid()
        GlobalSettings.VisitorScreenLanguage = Me._currentSettings

        ' The sync row version is reset to zero both in memory and through
        ' BsAsyncUpdateGlobalSettingSyncRowVersion.
        GlobalSettings.SyncRowVersion = 0
        BsAsyncUpdateGlobalSettingSyncRowVersion.UpdateSyncRowVersion(0)
    End Sub

    Protected Overrides Function ValidateSettings() As Boolean

        ' Passes as soon as one language is visible at the kiosk. An empty language list, or one
        ' with none visible, shows the message and fails.
        For Each lang In Me._currentSettings.LanguageList
            If lang.IsVisibleAtKiosk Then ' Validation check whether kiosk has active language or not.
                Return True
            End If
        Next

        With ManagerApplication.Singleton.Resources
            .ShowMessage(.Strings.VisitorScreenLanguageSettingsUI_msgMakeAtlestOneLanguageToBeActive, .Strings.BadgePrintSettingUI_ValidationHdrText)
        End With

        Return False
    End Function

    Private Sub UpdateLanguagesFromGrid()
        ' The grid columns carry their own VisitorLanguage reference, so values go to the right
        ' language even if LanguageList has been reordered since the grid was built.
        For Each column As DataGridViewColumn In grdData.Columns
            If TypeOf column Is LanguageGridViewColumn Then
                Dim langColumn = CType(column, LanguageGridViewColumn)

                ' Only keys that have a grid row are set. Keys without a row, such as inactive
                ' fields or other brands' keys, are not written back from here and keep their
                ' stored texts.
                For Each row As DataGridViewRow In grdData.Rows
                    langColumn.Language.SetElementValue(CStr(row.HeaderCell.Value), CStr(row.Cells(langColumn.Index).Value))
                Next
            End If
        Next
    End Sub

#Region "Eventhandliers"

    Private Sub lstLanguages_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles lstLanguages.SelectedIndexChanged
        SynchButtons()
    End Sub

    ''' <summary>
    ''' Opens a dialog offering a free-text name for a new language plus a combo of built-in
    ''' languages not yet present, and adds whatever the user entered or picked to the working copy.
    ''' </summary>
    Private Sub btnAdd_Click(sender As Object, e As System.EventArgs) Handles btnAdd.Click

        Dim UI = New AddLanguageUI()

        UI.Text = ManagerApplication.Singleton.Resources.Strings.VisitorScreenLanguageSettingsUI_msgHeaderAddALanguage
        UI.HeaderText = ManagerApplication.Singleton.Resources.Strings.VisitorScreenLanguageSettingsUI_msgHeaderAddALanguage
        UI.InfoText = ManagerApplication.Singleton.Resources.Strings.VisitorScreenLanguageSettingsUI_msgEnterTheNameOfTheLanguageToBeAdded
        UI.lblAddNewLang.Text = ManagerApplication.Singleton.Resources.Strings.VisitorScreenLanguageSettingsUI_msgAddTheNameOfTheLanguageToBeAdded
        UI.lblSelectLang.Text = ManagerApplication.Singleton.Resources.Strings.VisitorScreenLanguageSettingsUI_msgSelectTheNameOfTheLanguageToBeAdded

        UI.InputText = String.Empty
        Dim i As Integer = 0
        Dim bRes As Boolean = False
        ' Used only to create the built-in VisitorLanguage objects offered in the combo; it is not
        ' stored.
        Dim vl = New VisitorScreenLanguageSettings

        i = 0

        ' Runs i from 0 to 10 over eleven built-in language ids. For each one, if no current
        ' language ID contains that id as a substring, a new language for it is offered in the
        ' combo.
        While (True)
            If i = 0 Then
                For Each lang In Me._currentSettings.LanguageList
                    If lang.ID.Contains("_language_id_eng") Then
                        bRes = True
                        Exit For
                    End If
                Next

                If bRes = False Then
                    UI.cmbLanguage.Items.Add(vl.AddMissingLanguage("_language_id_eng"))
                End If
            End If

            If i = 1 Then
                For Each lang In Me._currentSettings.LanguageList
                    If lang.ID.Contains("_language_id_swe") Then
                        bRes = True
                        Exit For
                    End If
                Next

                If bRes = False Then
                    UI.cmbLanguage.Items.Add(vl.AddMissingLanguage("_language_id_swe"))
                End If
            End If

            If i = 2 Then
                For Each lang In Me._currentSettings.LanguageList
                    If lang.ID.Contains("_language_id_no") Then
                        bRes = True
                        Exit For
                    End If
                Next

                If bRes = False Then
                    UI.cmbLanguage.Items.Add(vl.AddMissingLanguage("_language_id_no"))
                End If
            End If

            If i = 3 Then
                For Each lang In Me._currentSettings.LanguageList
                    If lang.ID.Contains("_language_id_den") Then
                        bRes = True
                        Exit For
                    End If
                Next

                If bRes = False Then
                    UI.cmbLanguage.Items.Add(vl.AddMissingLanguage("_language_id_den"))
                End If
            End If

            If i = 4 Then
                For Each lang In Me._currentSettings.LanguageList
                    If lang.ID.Contains("_language_id_ger") Then
                        bRes = True
                        Exit For
                    End If
                Next

                If bRes = False Then
                    UI.cmbLanguage.Items.Add(vl.AddMissingLanguage("_language_id_ger"))
                End If
            End If

            If i = 5 Then
                For Each lang In Me._currentSettings.LanguageList
                    If lang.ID.Contains("_language_id_pol") Then
                        bRes = True
                        Exit For
                    End If
                Next

                If bRes = False Then
                    UI.cmbLanguage.Items.Add(vl.AddMissingLanguage("_language_id_pol"))
                End If
            End If

            If i = 6 Then
                For Each lang In Me._currentSettings.LanguageList
                    If lang.ID.Contains("_language_id_aus") Then
                        bRes = True
                        Exit For
                    End If
                Next

                If bRes = False Then
                    UI.cmbLanguage.Items.Add(vl.AddMissingLanguage("_language_id_aus"))
                End If
            End If

            If i = 7 Then
                For Each lang In Me._currentSettings.LanguageList
                    If lang.ID.Contains("_language_id_fin") Then
                        bRes = True
                        Exit For
                    End If
                Next

                If bRes = False Then
                    UI.cmbLanguage.Items.Add(vl.AddMissingLanguage("_language_id_fin"))
                End If
            End If

            If i = 8 Then
                For Each lang In Me._currentSettings.LanguageList
                    If lang.ID.Contains("_language_id_lat") Then
                        bRes = True
                        Exit For
                    End If
                Next

                If bRes = False Then
                    UI.cmbLanguage.Items.Add(vl.AddMissingLanguage("_language_id_lat"))
                End If
            End If

            If i = 9 Then
                For Each lang In Me._currentSettings.LanguageList
                    If lang.ID.Contains("_language_id_est") Then
                        bRes = True
                        Exit For
                    End If
                Next

                If bRes = False Then
                    UI.cmbLanguage.Items.Add(vl.AddMissingLanguage("_language_id_est"))
                End If
            End If

            If i = 10 Then
                For Each lang In Me._currentSettings.LanguageList
                    If lang.ID.Contains("_language_id_itl") Then
                        bRes = True
                        Exit For
                    End If
                Next

                If bRes = False Then
                    UI.cmbLanguage.Items.Add(vl.AddMissingLanguage("_language_id_itl"))
                End If
            End If


            ' bRes is reset so the result of one id's search does not suppress the next id.
            bRes = False
            i = i + 1

            If Not (i <= 10) Then
                Exit While
            End If
        End While

        ' The combo and its label are shown only when at least one built-in language is missing.
        If UI.cmbLanguage.Items.Count > 0 Then

            UI.lblSelectLang.Visible = True
            UI.cmbLanguage.Visible = True

        End If

        If UI.ShowDialog() = Windows.Forms.DialogResult.Yes Then
            ' The typed name and the combo choice are handled independently, so one confirmation
            ' can add two languages. The typed one gets a fresh unique ID.
            If UI.InputText <> String.Empty Then
                Dim visitlang = New VisitorLanguage
                visitlang.ID = UniqueID.NewID()
                visitlang.LanguageDisplayName = UI.InputText
                _currentSettings.LanguageList.Add(visitlang)

                SynchPage()
            End If

            If UI.cmbLanguage.SelectedItem IsNot Nothing Then
                Me._currentSettings.LanguageList.Add(CType(UI.cmbLanguage.SelectedItem, VisitorLanguage))
                SynchPage()
            End If
        End If

        UI.Dispose()

    End Sub


    Private Sub btnDel_Click(sender As Object, e As System.EventArgs) Handles btnDel.Click
        Dim lang As VisitorLanguage = Me.SelectedLanguage

        ' Deletion is refused when any location uses this language as its kiosk default, and the
        ' list is left unchanged.
        For Each row In Me._locationvisitorscreensetting
            If row.KioskDefaultLanguageId = lang.ID Then
                With ManagerApplication.Singleton.Resources
                    .ShowMessage(.Strings.VisitorScreenLanguageSettingsUI_msgKioskDefaultLanguageDeleteValidation, .Strings.BadgePrintSettingUI_ValidationHdrText)
                End With

                Return
            End If
        Next

        If lang IsNot Nothing Then
            Me._currentSettings.LanguageList.Remove(lang)
            SynchPage()
        End If
    End Sub

    Private ReadOnly Property SelectedLanguage As VisitorLanguage
        Get
            If lstLanguages.SelectedItem IsNot Nothing Then
                Return CType(lstLanguages.SelectedItem, LanguageListItem).Language
            Else
                Return Nothing
            End If
        End Get
    End Property

    Private Sub btnFlag_Click(sender As Object, e As System.EventArgs) Handles btnFlag.Click

        BrowseFlag()

    End Sub

    ''' <summary>
    ''' Replaces the selected language's flag with a chosen image. SynchPage then redraws the list
    ''' so the new flag shows, and keeps grid edits through the rebuild.
    ''' </summary>
    Private Sub BrowseFlag()
        Dim lang As VisitorLanguage = Me.SelectedLanguage

        If lang IsNot Nothing Then
            Dim dialog As New OpenImageFileDialog()

            If dialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Dim img As Image = dialog.SelectedImage
                If img IsNot Nothing Then
                    lang.LanguageFlag = img
                    SynchPage()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes the check box state into the selected language. Unchecking is refused when any
    ''' location has the language as its kiosk default: the box is set back to checked without
    ''' firing this handler again, a message is shown, and the language keeps its current value.
    ''' </summary>
    Private Sub IsVisibleAtKiosk()
        Dim lang As VisitorLanguage = Me.SelectedLanguage

        'Check to ensure that admin deselect kiosk default language
        If chkVisibleAtKiosk.Checked = False AndAlso lang IsNot Nothing Then
            For Each row In Me._locationvisitorscreensetting
                If row.KioskDefaultLanguageId = lang.ID Then

                    RemoveHandler chkVisibleAtKiosk.CheckedChanged, AddressOf chkVisibleAtKiosk_CheckedChanged
                    chkVisibleAtKiosk.Checked = True
                    AddHandler chkVisibleAtKiosk.CheckedChanged, AddressOf chkVisibleAtKiosk_CheckedChanged

                    With ManagerApplication.Singleton.Resources
                        .ShowMessage(.Strings.VisitorScreenLanguageSettingsUI_msgKioskDefaultLanguageValidation, .Strings.BadgePrintSettingUI_ValidationHdrText)
                    End With
                    Return
                End If
            Next
        End If

        If lang IsNot Nothing Then
            lang.IsVisibleAtKiosk = chkVisibleAtKiosk.Checked

        End If

    End Sub

    ''' <summary>
    ''' Builds a new LanguageList by walking the list items, skipping the selected one and inserting
    ''' it next to its neighbour. With A,B,C and C selected, moving up gives A,C,B, because C is
    ''' added just before B (index currentIndex-1). With A selected, moving down gives B,A,C,
    ''' because A is added just after B (index currentIndex+1).
    ''' </summary>
    Private Sub MoveCurrent(moveUp As Boolean)
        If lstLanguages.SelectedItem IsNot Nothing Then
            Dim currentItem As LanguageListItem = CType(lstLanguages.SelectedItem, LanguageListItem)
            Dim currentIndex As Integer = lstLanguages.SelectedIndex

            ' Moving the first item up or the last item down does nothing.
            If (moveUp AndAlso currentIndex = 0) OrElse _
               (Not moveUp AndAlso currentIndex = lstLanguages.Items.Count - 1) Then

                ' Kan inte flytta upp längst upp eller flytta ner
                ' längst ner!
                Return

            End If

            Dim newLanguageList = New List(Of VisitorLanguage)


            For i = 0 To lstLanguages.Items.Count - 1
                Dim lii As LanguageListItem = CType(lstLanguages.Items(i), LanguageListItem)

                If lii IsNot currentItem Then
                    If moveUp Then
                        If i = currentIndex - 1 Then
                            newLanguageList.Add(currentItem.Language)
                        End If
                        newLanguageList.Add(lii.Language)
                    Else
                        newLanguageList.Add(lii.Language)
                        If i = currentIndex + 1 Then
                            newLanguageList.Add(currentItem.Language)
                        End If
                    End If
                End If
            Next

            _currentSettings.LanguageList = newLanguageList

            SynchPage()
            lstLanguages.SelectedItem = currentItem
        End If

    End Sub

    ''' <summary>
    ''' Wraps a language for the image list box, which shows the language flag as its image and the
    ''' display name as its text.
    ''' </summary>
    Public Class LanguageListItem
        Implements ImageListBox.IImageItem

        Public Language As VisitorLanguage

        Public Sub New(lang As VisitorLanguage)
            Me.Language = lang
        End Sub

        Public Function DisplayImage() As System.Drawing.Image Implements ImageListBox.IImageItem.DisplayImage
            Return Language.LanguageFlag
        End Function

        Public Overrides Function ToString() As String
            Return Language.LanguageDisplayName
        End Function
    End Class

    ''' <summary>
    ''' Grid column bound to one language; the stored reference is what UpdateLanguagesFromGrid
    ''' writes cell values into. Header text and column name both come from the display name.
    ''' </summary>
    Public Class LanguageGridViewColumn
        Inherits DataGridViewColumn

        Public Language As VisitorLanguage

        Public Sub New(lang As VisitorLanguage)
            Me.Language = lang

            Me.HeaderText = lang.LanguageDisplayName
            Me.Name = lang.LanguageDisplayName
            Me.CellTemplate = New DataGridViewTextBoxCell
            Me.MinimumWidth = 200

        End Sub
    End Class

#End Region

    Private Sub btnUp_Click(sender As Object, e As EventArgs) Handles btnUp.Click
        MoveCurrent(True)
    End Sub

    Private Sub btnDown_Click(sender As Object, e As EventArgs) Handles btnDown.Click
        MoveCurrent(False)
    End Sub

    ''' <summary>
    ''' Fires on user clicks; code that sets the box itself detaches this handler first.
    ''' </summary>
    Private Sub chkVisibleAtKiosk_CheckedChanged(sender As Object, e As EventArgs) Handles chkVisibleAtKiosk.CheckedChanged

        IsVisibleAtKiosk()

    End Sub
End Class
