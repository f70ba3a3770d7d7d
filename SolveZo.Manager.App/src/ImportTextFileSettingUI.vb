' Edits, previews, saves and runs the scheduled import of hosts from a delimited text file. On
' load the form fills its fixed lists, reads the local settings through a service session and
' copies their text-import setting into the controls. Choosing a file or delimiter reads up to
' three non-blank lines into _textData, which drives the column-number lists and the per-field
' previews. UpdateObject copies the controls back into the shared _importTextSetting object; the
' save buttons, the host-preview tab and the import each call it first. Filter conditions live in
' that setting's FilterList and are shown in the grid through a copied list.
Imports System.Text
Imports System.IO
Imports Alnovik.ApplicationFramework
Imports Alnovik.BusinessServices
Imports SolveZo.BusinessServices
Imports SolveZo.BusinessObjects
Imports SolveZo.Common

Public Class ImportTextFileSettingUI
    Implements ILocalizable

    ''' <summary>
    ''' Loaded by GetLocalSetting; ShowObject reads from it and SaveSettings writes it, so
    ''' GetLocalSetting has to run before either of them.
    ''' </summary>
    Private _localSettings As SolveZoLocalSettings = Nothing
    ''' <summary>
    ''' Path that the rows in _textData were read from. Only btnBrowse_Click records it, so until a
    ''' file is browsed FillColumnNumber never takes its early exit and always rereads the file.
    ''' </summary>
    Private _previousFileLocation As String = String.Empty
    ''' <summary>
    ''' Delimiter used for the last read, recorded at the end of FillColumnNumber and compared on
    ''' the next call.
    ''' </summary>
    Private _previousDataDelimiterType As DataDelimiterType
    ''' <summary>
    ''' Holds up to three split non-blank lines from the file. The first row fixes how many column
    ''' numbers are offered, and all of them feed the previews.
    ''' </summary>
    Private _textData As New List(Of String())
    ''' <summary>
    ''' Same object as _localSettings.ImportTextSetting once ShowObject runs. UpdateObject writes
    ''' the controls into it, and the filter controls edit its FilterList directly.
    ''' </summary>
    Private _importTextSetting As ImportTextFileSetting
    ''' <summary>
    ''' Placeholder caption for the first group entry; set in Localize and read by FillGroups, so
    ''' Localize has to run first.
    ''' </summary>
    Private _cmbSelectGroupItemText As String = String.Empty

    Private Sub ImportTextFileSettingUI_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Localize comes before FillGroups because it supplies the group placeholder text, and
        ' GetLocalSetting comes before ShowObject because ShowObject dereferences the loaded
        ' settings. Binding the delimiter list can already raise the delimiter selection event,
        ' which runs FillColumnNumber before any path is set.
        Me.Localize()
        Me.FillDataDelimiter()
        FillGroups(cboAddAsImportedUsersGroup)
        Me.FillOperand()
        Me.FillFields()
        Me.GetLocalSetting()
        Me.ShowObject()
        ' Done after Localize so the combo sits against the label's right edge once the label text
        ' is in place.
        cbDataDelimiter.Left = lblDataDelimiter.Right
    End Sub

    ''' <summary>
    ''' The seven mapping labels share one 'map to' string, and the filter grid column headers reuse
    ''' the captions of the matching filter labels.
    ''' </summary>
    Public Sub Localize() Implements ILocalizable.Localize
        Dim loc As ManagerStringTable = ManagerApplication.Singleton.Resources.Strings

        Me.Text = loc.ImportTextFileSettingUI_Text

        lblInfoTextHeader.Text = loc.ImportTextFileSettingUI_lblInfoTextHeader
        lblInfoText.Text = loc.ImportTextFileSettingUI_lblInfoText
        tpBasicSettings.Text = loc.ImportTextFileSettingUI_tpBasicSettings
        tpFilterSettings.Text = loc.ImportTextFileSettingUI_tpFilterSettings
        tpViewHosts.Text = loc.ImportTextFileSettingUI_tpViewHosts

        lblAddFileLocation.Text = loc.ImportTextFileSettingUI_lblAddFileLocation

        lblFileLocation.Text = loc.ImportTextFileSettingUI_lblFileLocation
        btnBrowse.Text = loc.ImportTextFileSettingUI_btnBrowse
        btnImportNow.Text = loc.ImportTextFileSettingUI_btnImportNow
        lblImportEvery.Text = loc.ImportTextFileSettingUI_lblImportEvery
        lblInterval.Text = loc.ImportTextFileSettingUI_lblInterval
        lblDataDelimiter.Text = loc.ImportTextFileSettingUI_lblDataDelimiter

        lblMapFields.Text = loc.ImportTextFileSettingUI_lblMapFields
        lblColumnNumber.Text = loc.ImportTextFileSettingUI_lblColumnNumber
        lblSourceColumnValues.Text = loc.ImportTextFileSettingUI_lblSourceColumnValues
        lblDestinationField.Text = loc.ImportTextFileSettingUI_lblDestinationField
        lblMapTo1.Text = loc.ImportTextFileSettingUI_lblMapTo
        lblMapTo2.Text = loc.ImportTextFileSettingUI_lblMapTo
        lblMapTo3.Text = loc.ImportTextFileSettingUI_lblMapTo
        lblMapTo4.Text = loc.ImportTextFileSettingUI_lblMapTo
        lblMapTo5.Text = loc.ImportTextFileSettingUI_lblMapTo
        lblMapTo6.Text = loc.ImportTextFileSettingUI_lblMapTo
        lblMapTo7.Text = loc.ImportTextFileSettingUI_lblMapTo

        lblFullName.Text = loc.ImportTextFileSettingUI_FieldFullName
        lblEmail.Text = loc.ImportTextFileSettingUI_FieldEmail
        lblPhone.Text = loc.ImportTextFileSettingUI_FieldPhone
        lblCellPhone.Text = loc.ImportTextFileSettingUI_FieldCellPhone
        lblDepartment.Text = loc.ImportTextFileSettingUI_FieldDepartment
        lblLocation.Text = loc.ImportTextFileSettingUI_FieldLocation
        lblCompany.Text = loc.ImportTextFileSettingUI_FieldCompany
        lblExternalId.Text = loc.ImportTextFileSettingUI_FieldExternalId

        lblSelectFilterSettings.Text = loc.ImportTextFileSettingUI_lblSelectFilterSettings
        lblFilterSettings.Text = loc.ImportTextFileSettingUI_lblFilterSettings
        lblOperand.Text = loc.ImportTextFileSettingUI_lblOperand
        ColOperand.HeaderText = loc.ImportTextFileSettingUI_lblOperand
        lblFieldName.Text = loc.ImportTextFileSettingUI_lblFieldName
        ColFiledName.HeaderText = loc.ImportTextFileSettingUI_lblFieldName
        lblCondition.Text = loc.ImportTextFileSettingUI_lblCondition
        ColCondition.HeaderText = loc.ImportTextFileSettingUI_lblCondition
        lblValue.Text = loc.ImportTextFileSettingUI_lblValue
        ColValue.HeaderText = loc.ImportTextFileSettingUI_lblValue

        colName.Text = loc.HostListUI_colName
        colDepartment.Text = loc.HostListUI_colDepartment
        colLocation.Text = loc.HostListUI_colLocation
        colPhone.Text = loc.HostListUI_colPhone
        colEmail.Text = loc.HostListUI_colEmail
        colCompany.Text = loc.HostListUI_colCompany
        colCellPhone.Text = loc.HostListUI_colCellPhone

        btnUpdate.Text = loc.EditADSettingUI_btnUpdate
        btnSaveNClose.Text = loc.ApplyMacros(loc.EditADSettingUI_btnSaveNCloase)
        btnCancel.Text = loc.ButtonCancel

        optDelete.Text = loc.EditADSettingUI_optDelete
        optDisable.Text = loc.EditADSettingUI_optDisable

        chkADSyncWithDeletedUsers.Text = loc.ImportTextFileSettingUI_chkADSyncWithDeletedUsers
        ' Kept in a field rather than shown, since FillGroups later puts it into a placeholder
        ' Group item.
        _cmbSelectGroupItemText = loc.EditADSettingUI_cmbItem_SelectGroup

        ' Positioned after the label's text changes, so the picker follows the label's right edge
        ' plus 5 pixels.
        dtpImportAtTime.Left = lblImportEvery.Right + 5
        loc = Nothing

    End Sub

    ''' <summary>
    ''' Runs BsLocalSettingsGet inside a new ServiceSession and keeps its Result as the settings
    ''' this form edits and saves.
    ''' </summary>
    Private Sub GetLocalSetting()


        ' get local settings
        Dim session As New Alnovik.BusinessServices.ServiceSession
        Dim getLocalSettings As New SolveZo.BusinessServices.BsLocalSettingsGet
        session.ExecuteDataContextService(getLocalSettings)
        _localSettings = getLocalSettings.Result

    End Sub

    ''' <summary>
    ''' Setting cbDataDelimiter.SelectedValue works through the ValueMember set in
    ''' FillDataDelimiter, and a change of value can itself run FillColumnNumber.
    ''' </summary>
    Private Sub ShowObject()
        _importTextSetting = _localSettings.ImportTextSetting

        txtFileLocation.Text = _importTextSetting.FileLocation
        numInterval.Value = _importTextSetting.ImportInterval
        dtpImportAtTime.Value = _importTextSetting.ImportAtTime


        cbDataDelimiter.SelectedValue = _importTextSetting.DataDelimiterMethodType
        chkADSyncWithDeletedUsers.Checked = _importTextSetting.IsEnableADSyncWithDeletedUsers
        optDelete.Checked = _importTextSetting.IsADSyncWithDelete
        optDisable.Checked = _importTextSetting.IsADSyncWithDisable
        ' The delete and disable options are usable only while the sync-with-deleted option is on;
        ' chkADSyncWithDeletedUsers_CheckedChanged keeps this in step afterwards.
        optDelete.Enabled = _importTextSetting.IsEnableADSyncWithDeletedUsers
        optDisable.Enabled = _importTextSetting.IsEnableADSyncWithDeletedUsers

        Dim loc As ManagerStringTable = ManagerApplication.Singleton.Resources.Strings

        ' Stored source values hold the two characters backslash and n where UpdateObject removed
        ' line breaks; they pass through ApplyMacros before display.
        txtFullNameSourceColumnValue.Text = loc.ApplyMacros(_importTextSetting.FullNameSourceValue)
        txtEmailSourceColumnValue.Text = loc.ApplyMacros(_importTextSetting.EmailSourceValue)
        txtPhoneSourceColumnValue.Text = loc.ApplyMacros(_importTextSetting.PhoneSourceValue)
        txtCellPhoneSourceColumnValue.Text = loc.ApplyMacros(_importTextSetting.CellPhoneSourceValue)
        txtDepartmentSourceColumnValue.Text = loc.ApplyMacros(_importTextSetting.DepartmentSourceValue)
        txtLocationSourceColumnValue.Text = loc.ApplyMacros(_importTextSetting.LocationSourceValue)
        txtCompanySourceColumnValue.Text = loc.ApplyMacros(_importTextSetting.CompanySourceValue)
        txtExternalIdSourceColumnValue.Text = loc.ApplyMacros(_importTextSetting.ExternalIdSourceValue)
        txtUserIdSourceColumnValue.Text = loc.ApplyMacros(_importTextSetting.UserIdSourceValue)
        loc = Nothing

        ' _previousFileLocation is still empty here, so this rereads the file and empties the
        ' preview boxes. The SetComboSelectedItem calls below then raise the selection handlers,
        ' which rebuild each preview from the rows read. A field whose column is [NONE] keeps an
        ' empty box.
        FillColumnNumber()
        ' Column numbers are restored only after the lists are rebuilt. A stored number can match
        ' an item only if the file's first row has at least that many fields.
        SetComboSelectedItem(cbFullNameColumnNo, _importTextSetting.FullNameColumnNo)
        SetComboSelectedItem(cbFullNameExColumnNo, _importTextSetting.FullNameExColumnNo)
        SetComboSelectedItem(cbEmailColumnNo, _importTextSetting.EmailColumnNo)
        SetComboSelectedItem(cbPhoneColumnNo, _importTextSetting.PhoneColumnNo)
        SetComboSelectedItem(cbCellPhoneColumnNo, _importTextSetting.CellPhoneColumnNo)
        SetComboSelectedItem(cbDepartmentColumnNo, _importTextSetting.DepartmentColumnNo)
        SetComboSelectedItem(cbLocationColumnNo, _importTextSetting.LocationColumnNo)
        SetComboSelectedItem(cbCompanyColumnNo, _importTextSetting.CompanyColumnNo)
        SetComboSelectedItem(cbExternalIdColumnNo, _importTextSetting.ExternalIdColumnNo)
        SetComboSelectedItem(cbUserIdColumnNo, _importTextSetting.UserIdColumnNo)

        ' Set after the user-id column is restored, because selecting [NONE] in that combo
        ' unchecks this box.
        chkAddImportedUsersAsUsersOn.Checked = _importTextSetting.AddImportedUsersAsUsersOn
        ' Selects the group whose ID number equals the stored ID. With no match, the placeholder
        ' that FillGroups selected stays selected.
        For Each grp As Group In cboAddAsImportedUsersGroup.Items
            If grp.ID.Number = _importTextSetting.AddAsUserGroupID Then
                cboAddAsImportedUsersGroup.SelectedItem = grp
                Exit For
            End If
        Next

    End Sub

    ''' <summary>
    ''' Zero or a negative value means no column and selects the [NONE] entry at index 0. Any other
    ''' value is matched as a boxed Integer against the Integer items added by FillColumnNumber.
    ''' </summary>
    Private Sub SetComboSelectedItem(ByRef cb As ComboBox, Value As Integer)
        If Value <= 0 Then
            cb.SelectedIndex = 0
        Else
            cb.SelectedItem = Value
        End If
    End Sub

    ''' <summary>
    ''' Copies every control back into _importTextSetting. Callers run it before saving, previewing
    ''' or importing, so those steps see unsaved edits.
    ''' </summary>
    Private Sub UpdateObject()

        _importTextSetting.FileLocation = txtFileLocation.Text
        _importTextSetting.ImportInterval = Convert.ToInt32(numInterval.Value)
        _importTextSetting.ImportAtTime = dtpImportAtTime.Value
        _importTextSetting.DataDelimiterMethodType = CType(cbDataDelimiter.SelectedItem, DataDelimiter).DataDelimiterType
        _importTextSetting.FullNameColumnNo = GetComboSelectedItem(cbFullNameColumnNo)
        _importTextSetting.FullNameExColumnNo = GetComboSelectedItem(cbFullNameExColumnNo)
        _importTextSetting.EmailColumnNo = GetComboSelectedItem(cbEmailColumnNo)
        _importTextSetting.PhoneColumnNo = GetComboSelectedItem(cbPhoneColumnNo)
        _importTextSetting.CellPhoneColumnNo = GetComboSelectedItem(cbCellPhoneColumnNo)
        _importTextSetting.DepartmentColumnNo = GetComboSelectedItem(cbDepartmentColumnNo)
        _importTextSetting.LocationColumnNo = GetComboSelectedItem(cbLocationColumnNo)
        _importTextSetting.CompanyColumnNo = GetComboSelectedItem(cbCompanyColumnNo)
        _importTextSetting.ExternalIdColumnNo = GetComboSelectedItem(cbExternalIdColumnNo)
        _importTextSetting.UserIdColumnNo = GetComboSelectedItem(cbUserIdColumnNo)
        ' VB strings have no escape sequences, so "\n" is a backslash followed by an n. A preview
        ' with the lines Ann and Bob is stored as the single line Ann\nBob.
        _importTextSetting.FullNameSourceValue = txtFullNameSourceColumnValue.Text.Replace(Environment.NewLine, "\n")
        _importTextSetting.EmailSourceValue = txtEmailSourceColumnValue.Text.Replace(Environment.NewLine, "\n")
        _importTextSetting.PhoneSourceValue = txtPhoneSourceColumnValue.Text.Replace(Environment.NewLine, "\n")
        _importTextSetting.CellPhoneSourceValue = txtCellPhoneSourceColumnValue.Text.Replace(Environment.NewLine, "\n")
        _importTextSetting.DepartmentSourceValue = txtDepartmentSourceColumnValue.Text.Replace(Environment.NewLine, "\n")
        _importTextSetting.LocationSourceValue = txtLocationSourceColumnValue.Text.Replace(Environment.NewLine, "\n")
        _importTextSetting.CompanySourceValue = txtCompanySourceColumnValue.Text.Replace(Environment.NewLine, "\n")
        _importTextSetting.ExternalIdSourceValue = txtExternalIdSourceColumnValue.Text.Replace(Environment.NewLine, "\n")
        _importTextSetting.UserIdSourceValue = txtUserIdSourceColumnValue.Text.Replace(Environment.NewLine, "\n")
        _importTextSetting.IsEnableADSyncWithDeletedUsers = chkADSyncWithDeletedUsers.Checked
        _importTextSetting.IsADSyncWithDelete = optDelete.Checked
        _importTextSetting.IsADSyncWithDisable = optDisable.Checked
        _importTextSetting.AddImportedUsersAsUsersOn = chkAddImportedUsersAsUsersOn.Checked
        ' A group ID is stored only when the add-as-users option is checked and a group item is
        ' selected; otherwise 0 is stored.
        If chkAddImportedUsersAsUsersOn.Checked AndAlso cboAddAsImportedUsersGroup.SelectedItem IsNot Nothing Then
            _importTextSetting.AddAsUserGroupID = CType(cboAddAsImportedUsersGroup.SelectedItem, SolveZo.BusinessObjects.Group).ID.Number
        Else
            _importTextSetting.AddAsUserGroupID = 0
        End If

        ' Assigning it back keeps _localSettings, which SaveSettings writes, pointing at the
        ' edited object.
        _localSettings.ImportTextSetting = _importTextSetting
    End Sub

    ''' <summary>
    ''' Returns 0 for the [NONE] entry; otherwise returns the 1-based column number held by the
    ''' item, converted from Object to Integer. With items [NONE],1,2,3 and index 2 selected, it
    ''' returns 2.
    ''' </summary>
    Private Function GetComboSelectedItem(cb As System.Windows.Forms.ComboBox) As Integer
        If cb.SelectedIndex = 0 Then
            Return cb.SelectedIndex
        Else
            Return cb.SelectedItem
        End If
    End Function

    ''' <summary>
    ''' Enter moves focus to the next tab-stop control, searching nested controls but not wrapping
    ''' past the last one.
    ''' </summary>
    Private Sub ImportTextFileSettingUI_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, False)
        End If
    End Sub

    ''' <summary>
    ''' The columns are read before _previousFileLocation is updated. Picking the same file again
    ''' with the same delimiter therefore hits the early exit and keeps the current selections and
    ''' previews.
    ''' </summary>
    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        Dim browseFile As OpenFileDialog2 = New OpenFileDialog2
        browseFile.extName = "Text file (*.txt)|*.txt"
        If browseFile.ShowDialog() = DialogResult.OK Then
            txtFileLocation.Text = browseFile.SelectedFileName
            FillColumnNumber()
            _previousFileLocation = txtFileLocation.Text
        End If
    End Sub

    ''' <summary>
    ''' The list is bound with DataDelimiterType as ValueMember, which lets ShowObject select the
    ''' item by the stored enum value. Binding it can raise the selection event that runs
    ''' FillColumnNumber.
    ''' </summary>
    Private Sub FillDataDelimiter()
        Dim dataDelimiters As New List(Of DataDelimiter)
        Dim loc As ManagerStringTable = ManagerApplication.Singleton.Resources.Strings
        dataDelimiters.Add(DataDelimiter.GetDataDelimiter(loc.ImportTextFileSettingUI_DataDelimiter_Comma, DataDelimiterType.Comma))
        dataDelimiters.Add(DataDelimiter.GetDataDelimiter(loc.ImportTextFileSettingUI_DataDelimiter_Semicolon, DataDelimiterType.Semicolon))
        dataDelimiters.Add(DataDelimiter.GetDataDelimiter(loc.ImportTextFileSettingUI_DataDelimiter_Tab, DataDelimiterType.Tab))
        loc = Nothing

        cbDataDelimiter.DataSource = dataDelimiters
        cbDataDelimiter.DisplayMember = "DataDelimiterName"
        cbDataDelimiter.ValueMember = "DataDelimiterType"
    End Sub

    ''' <summary>
    ''' Rebuilds all ten column lists and empties all nine previews, then reads up to three
    ''' non-blank lines of the file, split by the chosen delimiter. Every list gets [NONE] at index
    ''' 0, followed by 1 to N, where N is the field count of the first row read. A first line a;b;c
    ''' with the semicolon delimiter gives [NONE],1,2,3.
    ''' </summary>
    Private Sub FillColumnNumber() Handles cbDataDelimiter.SelectedIndexChanged

        ' When neither the path nor the delimiter changed and rows were already read, the file is
        ' not read again and the lists, selections and previews are kept as they are.
        If txtFileLocation.Text <> String.Empty AndAlso _textData.Count > 0 AndAlso _previousFileLocation = txtFileLocation.Text AndAlso _previousDataDelimiterType = CType(cbDataDelimiter.SelectedItem, DataDelimiter).DataDelimiterType Then
            Exit Sub
        End If

        cbFullNameColumnNo.Items.Clear()
        cbFullNameExColumnNo.Items.Clear()
        cbEmailColumnNo.Items.Clear()
        cbPhoneColumnNo.Items.Clear()
        cbCellPhoneColumnNo.Items.Clear()
        cbDepartmentColumnNo.Items.Clear()
        cbLocationColumnNo.Items.Clear()
        cbCompanyColumnNo.Items.Clear()
        cbExternalIdColumnNo.Items.Clear()
        cbUserIdColumnNo.Items.Clear()

        cbFullNameColumnNo.Items.Insert(0, "[NONE]")
        cbFullNameExColumnNo.Items.Insert(0, "[NONE]")
        cbEmailColumnNo.Items.Insert(0, "[NONE]")
        cbPhoneColumnNo.Items.Insert(0, "[NONE]")
        cbCellPhoneColumnNo.Items.Insert(0, "[NONE]")
        cbDepartmentColumnNo.Items.Insert(0, "[NONE]")
        cbLocationColumnNo.Items.Insert(0, "[NONE]")
        cbCompanyColumnNo.Items.Insert(0, "[NONE]")
        cbExternalIdColumnNo.Items.Insert(0, "[NONE]")
        cbUserIdColumnNo.Items.Insert(0, "[NONE]")

        txtFullNameSourceColumnValue.Text = String.Empty
        txtEmailSourceColumnValue.Text = String.Empty
        txtPhoneSourceColumnValue.Text = String.Empty
        txtCellPhoneSourceColumnValue.Text = String.Empty
        txtDepartmentSourceColumnValue.Text = String.Empty
        txtLocationSourceColumnValue.Text = String.Empty
        txtCompanySourceColumnValue.Text = String.Empty
        txtExternalIdSourceColumnValue.Text = String.Empty
        txtUserIdSourceColumnValue.Text = String.Empty

        ' With no readable file, the lists keep only [NONE] and _textData stays empty.
        _textData.Clear()

        ' Reading requires a non-blank path, a selected delimiter and an existing file; if any is
        ' missing, nothing is read.
        If txtFileLocation.Text.Trim <> String.Empty AndAlso cbDataDelimiter.SelectedIndex <> -1 AndAlso File.Exists(txtFileLocation.Text) Then

            Using fs As New FileStream(txtFileLocation.Text, FileMode.Open, FileAccess.Read)

                ' Falls back to ISO-8859-1 when detection returns Nothing.
                Dim textEncoding As Encoding = FileEncoding.DetectFileEncoding(txtFileLocation.Text, Nothing)
                If textEncoding Is Nothing Then textEncoding = Encoding.GetEncoding("ISO-8859-1")

                Dim sr As New System.IO.StreamReader(fs, textEncoding)
                Dim lineCount As Integer = 0

                _textData.Clear()
                Dim line = sr.ReadLine()
                ' Whitespace-only lines are skipped and not counted, so three rows with content
                ' are kept even if blank lines come between them.
                Do While (Not line Is Nothing AndAlso lineCount < 3)
                    If line.Trim <> String.Empty Then
                        Dim values As String() = Nothing
                        ' Uses plain String.Split. A delimiter inside quotes also splits the
                        ' field, and empty fields remain as empty strings: the comma line a,,c
                        ' yields three fields.
                        Select Case CType(cbDataDelimiter.SelectedItem, DataDelimiter).DataDelimiterType
                            Case DataDelimiterType.Comma
                                values = line.Split(","c)
                            Case DataDelimiterType.Semicolon
                                values = line.Split(";"c)
                            Case DataDelimiterType.Tab
                                values = line.Split(vbTab)
                        End Select
                        _textData.Add(values)
                        lineCount = lineCount + 1
                        ' Lets the form process pending messages between lines.
                        Application.DoEvents()
                    End If
                    line = sr.ReadLine()
                Loop

            End Using
        End If

        If _textData.Count > 0 Then
            ' Only the first row sets the range. Later rows with fewer fields show an empty
            ' preview through GetPreviewValue.
            For i As Integer = 1 To _textData(0).Length
                cbFullNameColumnNo.Items.Add(i)
                cbFullNameExColumnNo.Items.Add(i)
                cbEmailColumnNo.Items.Add(i)
                cbPhoneColumnNo.Items.Add(i)
                cbCellPhoneColumnNo.Items.Add(i)
                cbDepartmentColumnNo.Items.Add(i)
                cbLocationColumnNo.Items.Add(i)
                cbCompanyColumnNo.Items.Add(i)
                cbExternalIdColumnNo.Items.Add(i)
                cbUserIdColumnNo.Items.Add(i)
            Next
        End If
        ' Moving from no selection to index 0 can raise each combo's selection handler. That
        ' empties the previews, and the user-id handler disables and unchecks the add-as-users
        ' option.
        cbFullNameColumnNo.SelectedIndex = 0
        cbFullNameExColumnNo.SelectedIndex = 0
        cbEmailColumnNo.SelectedIndex = 0
        cbPhoneColumnNo.SelectedIndex = 0
        cbCellPhoneColumnNo.SelectedIndex = 0
        cbDepartmentColumnNo.SelectedIndex = 0
        cbLocationColumnNo.SelectedIndex = 0
        cbCompanyColumnNo.SelectedIndex = 0
        cbExternalIdColumnNo.SelectedIndex = 0
        cbUserIdColumnNo.SelectedIndex = 0

        ' Recorded only now, so the early-exit check compares the next delimiter with the one used
        ' for this read.
        _previousDataDelimiterType = CType(cbDataDelimiter.SelectedItem, DataDelimiter).DataDelimiterType

    End Sub

    ''' <summary>
    ''' Writes one preview line per row in _textData, up to three, into tb, which is emptied first
    ''' so [NONE] leaves it blank. The two full-name combos share one box: if both are set, each
    ''' line joins the two columns with a space, so row {"Ann","Lee"} with columns 1 and 2 gives Ann
    ''' Lee. If only one is set, that column is shown alone.
    ''' </summary>
    Private Sub FillSourceColumnValue(cb As ComboBox, tb As TextBox)
        tb.Text = String.Empty
        ' Matched by control Name, so a change in either full-name combo rebuilds the same
        ' combined preview.
        If cb.Name = cbFullNameColumnNo.Name OrElse cb.Name = cbFullNameExColumnNo.Name Then
            If (cbFullNameColumnNo.SelectedIndex > 0 AndAlso cbFullNameExColumnNo.SelectedIndex > 0) Then
                If _textData.Count >= 1 Then
                    tb.Text = GetPreviewValue(_textData(0), CType(cbFullNameColumnNo.SelectedItem, Integer)) & " " & GetPreviewValue(_textData(0), CType(cbFullNameExColumnNo.SelectedItem, Integer))
                End If
                If _textData.Count >= 2 Then
                    tb.Text = tb.Text & Environment.NewLine & GetPreviewValue(_textData(1), CType(cbFullNameColumnNo.SelectedItem, Integer)) & " " & GetPreviewValue(_textData(1), CType(cbFullNameExColumnNo.SelectedItem, Integer))
                End If
                If _textData.Count >= 3 Then
                    tb.Text = tb.Text & Environment.NewLine & GetPreviewValue(_textData(2), CType(cbFullNameColumnNo.SelectedItem, Integer)) & " " & GetPreviewValue(_textData(2), CType(cbFullNameExColumnNo.SelectedItem, Integer))
                End If
            Else
                If (cbFullNameColumnNo.SelectedIndex > 0) Then
                    If _textData.Count >= 1 Then
                        tb.Text = GetPreviewValue(_textData(0), CType(cbFullNameColumnNo.SelectedItem, Integer))
                    End If
                    If _textData.Count >= 2 Then
                        tb.Text = tb.Text & Environment.NewLine & GetPreviewValue(_textData(1), CType(cbFullNameColumnNo.SelectedItem, Integer))
                    End If
                    If _textData.Count >= 3 Then
                        tb.Text = tb.Text & Environment.NewLine & GetPreviewValue(_textData(2), CType(cbFullNameColumnNo.SelectedItem, Integer))
                    End If
                ElseIf (cbFullNameExColumnNo.SelectedIndex > 0) Then
                    If _textData.Count >= 1 Then
                        tb.Text = GetPreviewValue(_textData(0), CType(cbFullNameExColumnNo.SelectedItem, Integer))
                    End If
                    If _textData.Count >= 2 Then
                        tb.Text = tb.Text & Environment.NewLine & GetPreviewValue(_textData(1), CType(cbFullNameExColumnNo.SelectedItem, Integer))
                    End If
                    If _textData.Count >= 3 Then
                        tb.Text = tb.Text & Environment.NewLine & GetPreviewValue(_textData(2), CType(cbFullNameExColumnNo.SelectedItem, Integer))
                    End If
                End If
            End If
        Else
            If cb.SelectedIndex > 0 Then
                If _textData.Count > 0 Then
                    Dim colNo As Integer = CType(cb.SelectedItem, Integer)
                    If _textData.Count >= 1 Then
                        tb.Text = GetPreviewValue(_textData(0), colNo)
                    End If
                    If _textData.Count >= 2 Then
                        tb.Text = tb.Text & Environment.NewLine & GetPreviewValue(_textData(1), colNo)
                    End If
                    If _textData.Count >= 3 Then
                        tb.Text = tb.Text & Environment.NewLine & GetPreviewValue(_textData(2), colNo)
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Maps a 1-based column number to the row's field, or returns an empty string when the row is
    ''' shorter. colNo 3 on {"a","b","c"} returns c, and colNo 4 returns an empty string.
    ''' </summary>
    Private Function GetPreviewValue(row As String(), colNo As Integer) As String
        If colNo <= row.Length Then
            Return row(colNo - 1)
        End If
        Return String.Empty
    End Function

    ''' <summary>
    ''' Handles nine of the ten column combos. The user-id combo has its own handler and does not
    ''' affect btnImportNow.
    ''' </summary>
    Private Sub cbColumnNumber_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
                cbFullNameColumnNo.SelectedIndexChanged, cbEmailColumnNo.SelectedIndexChanged, _
                cbPhoneColumnNo.SelectedIndexChanged, cbCellPhoneColumnNo.SelectedIndexChanged, _
                cbDepartmentColumnNo.SelectedIndexChanged, cbLocationColumnNo.SelectedIndexChanged, _
                cbCompanyColumnNo.SelectedIndexChanged, cbExternalIdColumnNo.SelectedIndexChanged, _
                cbFullNameExColumnNo.SelectedIndexChanged

        ' The chain acts as an OR: import is enabled when any of these nine combos names a column.
        ' Each later check runs only while the button is still disabled.
        btnImportNow.Enabled = cbFullNameColumnNo.SelectedIndex > 0
        If Not btnImportNow.Enabled Then btnImportNow.Enabled = cbExternalIdColumnNo.SelectedIndex > 0
        If Not btnImportNow.Enabled Then btnImportNow.Enabled = cbFullNameExColumnNo.SelectedIndex > 0
        If Not btnImportNow.Enabled Then btnImportNow.Enabled = cbEmailColumnNo.SelectedIndex > 0
        If Not btnImportNow.Enabled Then btnImportNow.Enabled = cbPhoneColumnNo.SelectedIndex > 0
        If Not btnImportNow.Enabled Then btnImportNow.Enabled = cbCellPhoneColumnNo.SelectedIndex > 0
        If Not btnImportNow.Enabled Then btnImportNow.Enabled = cbDepartmentColumnNo.SelectedIndex > 0
        If Not btnImportNow.Enabled Then btnImportNow.Enabled = cbLocationColumnNo.SelectedIndex > 0
        If Not btnImportNow.Enabled Then btnImportNow.Enabled = cbCompanyColumnNo.SelectedIndex > 0

        ' Routes the change to the preview box for that combo; both full-name combos target the
        ' full-name box.
        Dim ctrlComboBox As ComboBox = CType(sender, ComboBox)
        Select Case ctrlComboBox.Name
            Case cbExternalIdColumnNo.Name
                FillSourceColumnValue(ctrlComboBox, txtExternalIdSourceColumnValue)
            Case cbFullNameColumnNo.Name
                FillSourceColumnValue(ctrlComboBox, txtFullNameSourceColumnValue)
            Case cbFullNameExColumnNo.Name
                FillSourceColumnValue(ctrlComboBox, txtFullNameSourceColumnValue)
            Case cbEmailColumnNo.Name
                FillSourceColumnValue(ctrlComboBox, txtEmailSourceColumnValue)
            Case cbPhoneColumnNo.Name
                FillSourceColumnValue(ctrlComboBox, txtPhoneSourceColumnValue)
            Case cbCellPhoneColumnNo.Name
                FillSourceColumnValue(ctrlComboBox, txtCellPhoneSourceColumnValue)
            Case cbDepartmentColumnNo.Name
                FillSourceColumnValue(ctrlComboBox, txtDepartmentSourceColumnValue)
            Case cbLocationColumnNo.Name
                FillSourceColumnValue(ctrlComboBox, txtLocationSourceColumnValue)
            Case cbCompanyColumnNo.Name
                FillSourceColumnValue(ctrlComboBox, txtCompanySourceColumnValue)
        End Select

    End Sub

    ''' <summary>
    ''' Adds a placeholder Group captioned with _cmbSelectGroupItemText at index 0, then every group
    ''' from GetGroups, and selects the placeholder. The display text comes from
    ''' cboAddAsImportedUsersGroup_Format.
    ''' </summary>
    Private Sub FillGroups(cmb As System.Windows.Forms.ComboBox)
        cmb.Items.Clear()
        Dim defaultGroup As New Group
        defaultGroup.GroupName = _cmbSelectGroupItemText
        cmb.Items.Add(defaultGroup)

        Dim groupList As Group.List = ManagerApplication.Singleton.GetGroups()
        For Each g As Group In groupList
            cmb.Items.Add(g)
        Next
        cmb.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' AND and OR are the only operands. They are added as items rather than bound, and index 0 is
    ''' selected.
    ''' </summary>
    Private Sub FillOperand()
        cbOperand.Items.Clear()
        Dim loc As ManagerStringTable = ManagerApplication.Singleton.Resources.Strings
        cbOperand.Items.Add(Operand.GetOperand(loc.ImportTextFileSettingUI_OperandAND, OperandType.[AND]))
        cbOperand.Items.Add(Operand.GetOperand(loc.ImportTextFileSettingUI_OperandOR, OperandType.[OR]))
        loc = Nothing

        cbOperand.DisplayMember = "OperandName"
        cbOperand.ValueMember = "OperandType"
        cbOperand.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Index 0 is the NONE field. cbFieldName_SelectedIndexChanged treats it as no choice and
    ''' empties the condition list.
    ''' </summary>
    Private Sub FillFields()
        cbFieldName.Items.Clear()
        Dim loc As ManagerStringTable = ManagerApplication.Singleton.Resources.Strings
        cbFieldName.Items.Insert(0, Field.GetField(loc.ImportTextFileSettingUI_FieldNONE, FieldType.NONE))
        cbFieldName.Items.Add(Field.GetField(loc.ImportTextFileSettingUI_FieldFullName, FieldType.FullName))
        cbFieldName.Items.Add(Field.GetField(loc.ImportTextFileSettingUI_FieldEmail, FieldType.Email))
        cbFieldName.Items.Add(Field.GetField(loc.ImportTextFileSettingUI_FieldPhone, FieldType.Phone))
        cbFieldName.Items.Add(Field.GetField(loc.ImportTextFileSettingUI_FieldCellPhone, FieldType.CellPhone))
        cbFieldName.Items.Add(Field.GetField(loc.ImportTextFileSettingUI_FieldDepartment, FieldType.Department))
        cbFieldName.Items.Add(Field.GetField(loc.ImportTextFileSettingUI_FieldLocation, FieldType.Location))
        cbFieldName.Items.Add(Field.GetField(loc.ImportTextFileSettingUI_FieldCompany, FieldType.Company))
        loc = Nothing
        cbFieldName.DisplayMember = "FieldName"
        cbFieldName.ValueMember = "FieldType"
        cbFieldName.SelectedIndex = 0
    End Sub


    ''' <summary>
    ''' Conditions are offered only once a real field is chosen.
    ''' </summary>
    Private Sub cbFieldName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbFieldName.SelectedIndexChanged
        If (cbFieldName.SelectedIndex > 0) Then
            FillCondition()
        Else
            cbCondition.Items.Clear()
        End If
    End Sub

    ''' <summary>
    ''' The order matters. btnAddEnableDisable assumes indices 0 to 3 are the four null and empty
    ''' tests, which take no value, and indices 4 to 9 are the six comparisons, which need one.
    ''' </summary>
    Private Sub FillCondition()
        cbCondition.Items.Clear()
        Dim loc As ManagerStringTable = ManagerApplication.Singleton.Resources.Strings
        cbCondition.Items.Add(Condition.GetCondition(loc.ImportTextFileSettingUI_ConditionIsNull, ConditionType.IsNull))
        cbCondition.Items.Add(Condition.GetCondition(loc.ImportTextFileSettingUI_ConditionIsNotNull, ConditionType.IsNotNull))
        cbCondition.Items.Add(Condition.GetCondition(loc.ImportTextFileSettingUI_ConditionIsEmpty, ConditionType.IsEmpty))
        cbCondition.Items.Add(Condition.GetCondition(loc.ImportTextFileSettingUI_ConditionIsNotEmpty, ConditionType.IsNotEmpty))
        cbCondition.Items.Add(Condition.GetCondition(loc.ImportTextFileSettingUI_ConditionIsEqualTo, ConditionType.IsEqualTo))
        cbCondition.Items.Add(Condition.GetCondition(loc.ImportTextFileSettingUI_ConditionIsNotEqualTo, ConditionType.IsNotEqualTo))
        cbCondition.Items.Add(Condition.GetCondition(loc.ImportTextFileSettingUI_ConditionContain, ConditionType.Contain))
        cbCondition.Items.Add(Condition.GetCondition(loc.ImportTextFileSettingUI_ConditionDoesNotContain, ConditionType.DoesNotContain))
        cbCondition.Items.Add(Condition.GetCondition(loc.ImportTextFileSettingUI_ConditionStartsWith, ConditionType.StartsWith))
        cbCondition.Items.Add(Condition.GetCondition(loc.ImportTextFileSettingUI_ConditionEndsWith, ConditionType.EndsWith))
        loc = Nothing
        cbCondition.DisplayMember = "ConditionName"
        cbCondition.ValueMember = "ConditionType"
        cbCondition.SelectedIndex = 0
    End Sub

    Private Sub btnUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdate.Click
        ' UpdateObject must come before SaveSettings so the saved settings hold the form's current
        ' values.
        Me.UpdateObject()
        Me.SaveSettings()
    End Sub

    Private Sub btnSaveNClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveNClose.Click
        Me.UpdateObject()
        Me.SaveSettings()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Persists in three steps: the local settings through BsLocalSettingsSave, then an
    ''' ImportSetting under the key textimporthost, then the settings handed to SetNewLocalSettings.
    ''' </summary>
    Protected Sub SaveSettings()

        Dim Save As New BsLocalSettingsSave(_localSettings)
        Save.Execute()

        ' Create import setting for data without use in the Importsetting
        Dim importsetting As New ImportSetting
        ' EndTime is today's date with the configured hour and minute and zero seconds. An import
        ' time of 14:30 saved today gives today at 14:30:00.
        importsetting.EndTime = New DateTime(DateTime.Now.Year, DateTime.Now.Month, DateTime.Now.Day, _localSettings.ImportTextSetting.ImportAtTime.Hour, _localSettings.ImportTextSetting.ImportAtTime.Minute, 0)

        ' Save the import setting in to the DB
        Dim saveImportsetting As BsImportSettingSave = New BsImportSettingSave("textimporthost", importsetting)
        saveImportsetting.Execute()

        ManagerApplication.Singleton.SetNewLocalSettings(_localSettings)

    End Sub

    Private Sub btnImportNow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImportNow.Click
        StartImport()
    End Sub

    ''' <summary>
    ''' Runs an import now from the current form values. Returns False when the reader returns
    ''' Nothing, when the file yields no hosts (after a message) or when the user declines; returns
    ''' True after the mapped-field save and the deleted-host sync.
    ''' </summary>
    Private Function StartImport() As Boolean
        Me.UpdateObject()

        Try
            Cursor = Cursors.WaitCursor
            ' The wait cursor is reset in Finally, including on the early returns.
            Dim externalList As Host.List = ImportHostListManager.ReadExternalHostList(_importTextSetting)
            If externalList Is Nothing Then
                Return False
            End If
            If externalList.Count = 0 Then
                ShowNoResult()
                Return False
            End If

            'Filterlist
            Dim externalListFiltered As Host.List = ImportHostListManager.GetFilterList(_importTextSetting.FilterList, externalList)

            'Source user list settings from the device to merge with external list for Update existing user.
            'if applied filter come for external user.
            Dim currentHostListOptions As New IHostServices.GetListOptions
            currentHostListOptions.HostStatus = String.Empty
            Dim matchList As New Host.List

            ' An external ID column switches matching against the current host list from names to
            ' IDs. The setting read here is the object that UpdateObject just filled.
            If _localSettings.ImportTextSetting.ExternalIdColumnNo > 0 Then
                matchList = ImportHostListManager.MergeHostListId(externalListFiltered, ManagerApplication.Singleton.Lists.GetHostList(True, currentHostListOptions))
            Else
                matchList = ImportHostListManager.MergeHostListName(externalListFiltered, ManagerApplication.Singleton.Lists.GetHostList(True, currentHostListOptions))
            End If

            ' The count shown in the prompt is of the filtered list, not of every host read.
            If Me.AskImport(externalListFiltered.Count) = True Then
                'Update import setting for next import.
                If matchList IsNot Nothing Then
                    ' Saves the matched hosts together with the field mapping in
                    ' _importTextSetting.
                    Dim saveAction As New BsHostTextFileImportMappedFieldSave(matchList, _importTextSetting)
                    saveAction.Execute()
                End If

                'Sync device user with DB account after import.
                If externalList IsNot Nothing Then
                    ' Get the hosts in the db
                    Dim currentHostListDB As Host.List = ReadInternalHostList()
                    ' The deleted-host sync receives the unfiltered external list together with
                    ' the hosts read from the database.
                    ImportHostListManager.TextfileSyncWithDeletedHost(_localSettings, _importTextSetting, externalList, currentHostListDB)
                End If
                Return True
            End If

        Finally
            Cursor = Cursors.Default
        End Try
        ' Reached when the user answers No.
        Return False
    End Function

    ''' <summary>
    ''' Reads all hosts, with HostStatus empty, through BsHostGetList in a new ServiceSession.
    ''' </summary>
    Private Function ReadInternalHostList() As Host.List

        Dim currentHostListOptions As New IHostServices.GetListOptions
        currentHostListOptions.HostStatus = String.Empty

        ' Get hosts
        Dim getList As New BsHostGetList(currentHostListOptions)
        Dim session As New Alnovik.BusinessServices.ServiceSession()
        session.ExecuteDataContextService(getList)

        Return getList.Result

    End Function

    ''' <summary>
    ''' Builds the prompt from the count message with count filled in by ApplyMacros, then two
    ''' spaces, then the confirmation text. Returns True when the user answers Yes.
    ''' </summary>
    Private Function AskImport(count As Integer) As Boolean
        Dim loc As ManagerStringTable = ManagerApplication.Singleton.Resources.Strings
        Dim title As String = loc.ImportHostListUI_TextConfirmImport
        Dim message As String = ManagerApplication.Singleton.Resources.Strings.ImportHostListUI_DomainContainsNbrUsers
        message = loc.ApplyMacros(message, count.ToString())
        Dim part2 As String = ManagerApplication.Singleton.Resources.Strings.ImportHostListUI_textImportUsersConfirm
        message = message & Space(2) & part2
        Return ManagerApplication.Singleton.Resources.ShowQuestionYesNo(message, title)
    End Function

    Private Sub ShowNoResult()
        Dim message As String = ManagerApplication.Singleton.Resources.Strings.ImportHostListUI_textDomainContainsNoUsers
        Dim title As String = ManagerApplication.Singleton.Resources.Strings.ImportHostListUI_testNoUsersFound
        ManagerApplication.Singleton.Resources.ShowMessage(message, title)
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Add is enabled when an operand is selected, a real field is chosen and the value suits the
    ''' condition: indices 0 to 3 need a blank value, 4 to 9 a non-blank one. IsEqualTo with x
    ''' enables it; IsNull with text typed does not. txtValue is editable only for indices 4 to 9.
    ''' </summary>
    Private Sub btnAddEnableDisable() Handles cbOperand.SelectedIndexChanged, cbCondition.SelectedIndexChanged, cbFieldName.SelectedIndexChanged, txtValue.TextChanged
        btnAdd.Enabled = (cbOperand.SelectedIndex > -1 AndAlso cbFieldName.SelectedIndex > 0 AndAlso _
                    ((cbCondition.SelectedIndex > 3 AndAlso txtValue.Text.Trim <> String.Empty) Or _
                    (cbCondition.SelectedIndex > -1 AndAlso cbCondition.SelectedIndex < 4 AndAlso txtValue.Text.Trim = String.Empty)))
        txtValue.Enabled = cbCondition.SelectedIndex > 3
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Dim filterCondition As New FilterCondition

        ' cbOperand is visible only while the list already holds conditions, so the first
        ' condition is always AND.
        If (cbOperand.Visible) Then
            filterCondition.OperandType = CType(cbOperand.SelectedItem, Operand).OperandType
        Else
            filterCondition.OperandType = OperandType.[AND]
        End If
        filterCondition.FieldType = CType(cbFieldName.SelectedItem, Field).FieldType
        filterCondition.ConditionType = CType(cbCondition.SelectedItem, Condition).ConditionType
        filterCondition.Value = txtValue.Text

        _importTextSetting.FilterList.Add(filterCondition)
        ' Resetting the field to NONE empties the condition list and leaves Add disabled until a
        ' new field is chosen.
        cbFieldName.SelectedIndex = 0
        txtValue.Text = String.Empty
        SetFilterList()
    End Sub

    ''' <summary>
    ''' Removes the bound conditions from FilterList while iterating the grid's selection. This
    ''' works because the grid is bound to a copy; the grid is rebound afterwards.
    ''' </summary>
    Private Sub tsbDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbDelete.Click
        For Each filterCondtionRow As DataGridViewRow In dgvFilterCondition.SelectedRows
            _importTextSetting.FilterList.Remove(CType(filterCondtionRow.DataBoundItem, FilterCondition))
        Next
        SetFilterList()
    End Sub

    ''' <summary>
    ''' Binds the grid to a fresh copy of FilterList and fills the operand, field and condition
    ''' cells with display text from ManagerCommon. The filter panel and the operand controls are
    ''' shown only when at least one condition exists.
    ''' </summary>
    Private Sub SetFilterList()
        Dim filterCondtionList As New List(Of FilterCondition)
        filterCondtionList.AddRange(_importTextSetting.FilterList)
        dgvFilterCondition.AutoGenerateColumns = False
        dgvFilterCondition.DataSource = filterCondtionList

        pnlFilterList.Visible = _importTextSetting.FilterList.Count > 0
        lblOperand.Visible = _importTextSetting.FilterList.Count > 0
        cbOperand.Visible = _importTextSetting.FilterList.Count > 0

        For Each r As DataGridViewRow In dgvFilterCondition.Rows
            Dim filterCondition As FilterCondition = CType(r.DataBoundItem, FilterCondition)
            Dim loc As ManagerStringTable = ManagerApplication.Singleton.Resources.Strings
            r.Cells(ColOperand.Name).Value = ManagerCommon.GetOperandText(filterCondition.OperandType)
            r.Cells(ColFiledName.Name).Value = ManagerCommon.GetFieldText(filterCondition.FieldType)
            r.Cells(ColCondition.Name).Value = ManagerCommon.GetConditionText(filterCondition.ConditionType)
            loc = Nothing
        Next
        dgvFilterCondition.EndEdit()
        dgvFilterCondition.RefreshEdit()
    End Sub

    ''' <summary>
    ''' The filter tab refreshes the grid. The hosts tab applies unsaved edits through UpdateObject,
    ''' reads and filters the external hosts and lists them, without saving.
    ''' </summary>
    Private Sub tcImportTextFile_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tcImportTextFile.SelectedIndexChanged

        If (tcImportTextFile.SelectedTab.Name = tpFilterSettings.Name) Then
            SetFilterList()
        ElseIf (tcImportTextFile.SelectedTab.Name = tpViewHosts.Name) Then
            Me.UpdateObject()
            Dim externalList As Host.List = ImportHostListManager.ReadExternalHostList(_importTextSetting)
            Dim externalListFiltered As Host.List = ImportHostListManager.GetFilterList(_importTextSetting.FilterList, externalList)
            ShowHostList(externalListFiltered)
        End If

    End Sub

    Private Function GetSelectedHost() As Host
        Dim selectedItems As ListView.SelectedListViewItemCollection = lvwHosts.SelectedItems
        If selectedItems.Count > 0 Then
            Dim lvi As HostListViewItem = selectedItems(0)
            Return lvi.Host
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Refills the list in name order and reselects the previously selected host by ID, or the
    ''' first item when that host is gone. Clearing ListViewItemSorter stops the list from
    ''' re-sorting the items. EndUpdate and EndTimelyOperation run in Finally.
    ''' </summary>
    Private Sub ShowHostList(ByVal hostList As Host.List)

        Try
            ManagerApplication.Singleton.BeginTimelyOperation(False)

            ' Taken before Items.Clear, since clearing drops the selection.
            Dim oldSelected As Host = GetSelectedHost()

            lvwHosts.BeginUpdate()
            lvwHosts.ListViewItemSorter = Nothing
            lvwHosts.Items.Clear()

            hostList.SortByName()

            For Each hostItem As Host In hostList
                Dim lvi As New HostListViewItem(hostItem)
                lvwHosts.Items.Add(lvi)
                If Not oldSelected Is Nothing Then
                    If oldSelected.ID.Equals(hostItem.ID) Then
                        lvi.Selected = True
                        lvi.EnsureVisible()
                    End If
                End If
            Next

            If lvwHosts.SelectedItems.Count = 0 Then
                If lvwHosts.Items.Count > 0 Then
                    lvwHosts.Items(0).Selected = True
                    lvwHosts.Items(0).EnsureVisible()
                    lvwHosts.Select()
                End If
            End If

            ManagerApplication.Singleton.MainForm.UpdatePageInfo()

        Finally
            lvwHosts.EndUpdate()
            ManagerApplication.Singleton.EndTimelyOperation()
        End Try
    End Sub

    Private Sub chkADSyncWithDeletedUsers_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkADSyncWithDeletedUsers.CheckedChanged
        optDelete.Enabled = chkADSyncWithDeletedUsers.Checked
        optDisable.Enabled = chkADSyncWithDeletedUsers.Checked
    End Sub

    ''' <summary>
    ''' Keeps its Host so GetSelectedHost can read it back from the selected item. The sub-items are
    ''' positional and fill the columns in the order given.
    ''' </summary>
    Private Class HostListViewItem
        Inherits ListViewItem
        Public Host As Host

        Public Sub New(ByVal item As Host)
            MyBase.New(New String() {item.FullName, _
                item.Department, _
                item.Location, _
                item.PhoneNumber, _
                item.Email, _
                item.Company, _
                item.CellPhone})
            Me.Host = item
        End Sub
    End Class

    ''' <summary>
    ''' Empties the path, so FillColumnNumber cannot take its early exit and resets every column
    ''' list to [NONE] only; then the filters are cleared. Interval, time, delimiter and group
    ''' options stay as they are, and nothing is saved until Update or Save.
    ''' </summary>
    Private Sub btnClearAll_Click(sender As Object, e As EventArgs) Handles btnClearAll.Click

        'clear controls
        txtFileLocation.Text = String.Empty
        chkADSyncWithDeletedUsers.Checked = False
        optDelete.Checked = False
        optDisable.Checked = False
        FillColumnNumber()

        'clear lists
        _importTextSetting.FilterList.Clear()
        SetFilterList()
    End Sub

    ''' <summary>
    ''' Selecting [NONE] turns off the add-as-users option and its group list. Choosing a column
    ''' only re-enables the checkbox; the group list then follows the checkbox through its own
    ''' handler.
    ''' </summary>
    Private Sub cbUserIdColumnNo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbUserIdColumnNo.SelectedIndexChanged
        If cbUserIdColumnNo.SelectedItem.ToString() = "[NONE]" Then
            chkAddImportedUsersAsUsersOn.Enabled = False
            chkAddImportedUsersAsUsersOn.Checked = False
            cboAddAsImportedUsersGroup.Enabled = False
        Else
            chkAddImportedUsersAsUsersOn.Enabled = True
        End If

        Dim ctrlComboBox As ComboBox = CType(sender, ComboBox)
        Select Case ctrlComboBox.Name
            Case cbUserIdColumnNo.Name
                FillSourceColumnValue(ctrlComboBox, txtUserIdSourceColumnValue)

        End Select
    End Sub

    ''' <summary>
    ''' Shows a Group by its GroupName and any other item by ToString; this is what gives the
    ''' placeholder its caption.
    ''' </summary>
    Private Sub cboAddAsImportedUsersGroup_Format(sender As Object, e As ListControlConvertEventArgs) Handles cboAddAsImportedUsersGroup.Format

        If e.DesiredType Is GetType(String) Then
            e.Value = If(TypeOf e.ListItem Is Group, TryCast(e.ListItem, Group).GroupName, e.ListItem.ToString())
        End If

    End Sub


    ''' <summary>
    ''' Keeps the group list usable only while the add-as-users option is checked.
    ''' </summary>
    Private Sub chkAddImportedUsersAsUsersOn_CheckedChanged(sender As Object, e As EventArgs) Handles chkAddImportedUsersAsUsersOn.CheckedChanged
        cboAddAsImportedUsersGroup.Enabled = chkAddImportedUsersAsUsersOn.Checked
    End Sub
End Class
