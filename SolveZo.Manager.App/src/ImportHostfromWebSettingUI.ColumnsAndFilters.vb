' Holds the column-mapping and filter logic of the web API import settings form. Each settings
' step branches on whether _Azuresettings is "Azure" and then works on either
' _importHostWebSettingAzure or _importHostWebSetting. btnGetColumns_Click loads a sample
' DataTable into the shared _dt field. FillColumnNumber rebuilds the ten column combo boxes from
' _dt, and selection changes then show up to three sample values and decide whether Import is
' enabled. The column combos rely on one rule: an item's index minus one is the index of a column
' in _dt, because "[NONE]" always sits at index 0. FillOperand, FillFields and FillCondition fill
' the filter combos, and the condition list is filled only after a real field is picked.
#Region " Imports "

Imports SolveZo
Imports SolveZo.BusinessObjects
Imports SolveZo.Common
Imports SolveZo.BusinessServices
Imports Alnovik.ApplicationFramework
#End Region

''' <summary>
''' Import Web Api Settings UI.
''' </summary>
Partial Public Class ImportHostfromWebSettingUI
    Inherits Form
    Implements ILocalizable

#Region " Private Methods "

    ''' <summary>
    ''' Resets every property of the active settings object to an empty string, zero, Nothing or
    ''' False, calls HandleDeletedUser, and then writes the object back into _globalSettings. Only
    ''' the non-Azure branch also clears BearerLoginTokenURL, BearerLoginToken and
    ''' httpDefaultSetting, so those keep their values in the Azure object.
    ''' </summary>
    Private Sub ClearObject()


        If _Azuresettings = "Azure" Then
            _importHostWebSettingAzure.ImportInterval = 0
            _importHostWebSettingAzure.APIUrl = String.Empty
            _importHostWebSettingAzure.UserName = String.Empty
            _importHostWebSettingAzure.Password = String.Empty
            _importHostWebSettingAzure.HttpMethod = String.Empty
            _importHostWebSettingAzure.ContentType = String.Empty
            _importHostWebSettingAzure.CompanyName = String.Empty
            _importHostWebSettingAzure.ProviderName = String.Empty
            _importHostWebSettingAzure.httpPAuthorizationType = Nothing
            _importHostWebSettingAzure.HTTPBasicAuthorizationUserName = String.Empty
            _importHostWebSettingAzure.HTTPBasicAuthorizationPassword = String.Empty
            _importHostWebSettingAzure.CharSet = String.Empty
            _importHostWebSettingAzure.httpBodyType = Nothing
            _importHostWebSettingAzure.httpBodyRowData = String.Empty
            _importHostWebSettingAzure.httpParameterList = Nothing
            _importHostWebSettingAzure.FullNameColumnNo = String.Empty
            _importHostWebSettingAzure.FullNameExColumnNo = String.Empty
            _importHostWebSettingAzure.EmailColumnNo = String.Empty
            _importHostWebSettingAzure.PhoneColumnNo = String.Empty
            _importHostWebSettingAzure.CellPhoneColumnNo = String.Empty
            _importHostWebSettingAzure.DepartmentColumnNo = String.Empty
            _importHostWebSettingAzure.LocationColumnNo = String.Empty
            _importHostWebSettingAzure.CompanyColumnNo = String.Empty
            _importHostWebSettingAzure.ExternalIdColumnNo = String.Empty
            _importHostWebSettingAzure.UserIdColumnNo = String.Empty
            _importHostWebSettingAzure.FullNameSourceValue = String.Empty
            _importHostWebSettingAzure.EmailSourceValue = String.Empty
            _importHostWebSettingAzure.PhoneSourceValue = String.Empty
            _importHostWebSettingAzure.CellPhoneSourceValue = String.Empty
            _importHostWebSettingAzure.DepartmentSourceValue = String.Empty
            _importHostWebSettingAzure.LocationSourceValue = String.Empty
            _importHostWebSettingAzure.CompanySourceValue = String.Empty
            _importHostWebSettingAzure.ExternalIdSourceValue = String.Empty
            _importHostWebSettingAzure.UserIdSourceValue = String.Empty
            _importHostWebSettingAzure.UseHandlerOfDeletedUsers = False
            _importHostWebSettingAzure.IsDeleteUser = False
            _importHostWebSettingAzure.IsDisableUser = False
            _importHostWebSettingAzure.AddImportedUsersAsUsersOn = False
            _importHostWebSettingAzure.AddAsUserGroupID = 0
            _importHostWebSettingAzure.httpTokenApiUrl = String.Empty
            _importHostWebSettingAzure.httpTokenclinetId = String.Empty
            _importHostWebSettingAzure.httpTokenclinetSecret = String.Empty
            _importHostWebSettingAzure.httpGroupList = Nothing
            ' Runs after the deleted-user flags have been set to False and before the object is
            ' stored back into the global settings.
            HandleDeletedUser()
            ' Stores the reset object in the global settings so that later reads of
            ' ImportHostWEBSettingAzure get the cleared values.
            _globalSettings.ImportHostWEBSettingAzure = _importHostWebSettingAzure
        Else
            _importHostWebSetting.ImportInterval = 0
            _importHostWebSetting.APIUrl = String.Empty
            _importHostWebSetting.UserName = String.Empty
            _importHostWebSetting.Password = String.Empty
            _importHostWebSetting.HttpMethod = String.Empty
            _importHostWebSetting.ContentType = String.Empty
            _importHostWebSetting.CompanyName = String.Empty
            _importHostWebSetting.ProviderName = String.Empty
            _importHostWebSetting.httpPAuthorizationType = Nothing
            _importHostWebSetting.HTTPBasicAuthorizationUserName = String.Empty
            _importHostWebSetting.HTTPBasicAuthorizationPassword = String.Empty
            _importHostWebSetting.CharSet = String.Empty
            _importHostWebSetting.httpBodyType = Nothing
            _importHostWebSetting.httpBodyRowData = String.Empty
            _importHostWebSetting.httpParameterList = Nothing
            _importHostWebSetting.FullNameColumnNo = String.Empty
            _importHostWebSetting.FullNameExColumnNo = String.Empty
            _importHostWebSetting.EmailColumnNo = String.Empty
            _importHostWebSetting.PhoneColumnNo = String.Empty
            _importHostWebSetting.CellPhoneColumnNo = String.Empty
            _importHostWebSetting.DepartmentColumnNo = String.Empty
            _importHostWebSetting.LocationColumnNo = String.Empty
            _importHostWebSetting.CompanyColumnNo = String.Empty
            _importHostWebSetting.ExternalIdColumnNo = String.Empty
            _importHostWebSetting.UserIdColumnNo = String.Empty
            _importHostWebSetting.FullNameSourceValue = String.Empty
            _importHostWebSetting.EmailSourceValue = String.Empty
            _importHostWebSetting.PhoneSourceValue = String.Empty
            _importHostWebSetting.CellPhoneSourceValue = String.Empty
            _importHostWebSetting.DepartmentSourceValue = String.Empty
            _importHostWebSetting.LocationSourceValue = String.Empty
            _importHostWebSetting.CompanySourceValue = String.Empty
            _importHostWebSetting.ExternalIdSourceValue = String.Empty
            _importHostWebSetting.UserIdSourceValue = String.Empty
            _importHostWebSetting.UseHandlerOfDeletedUsers = False
            _importHostWebSetting.IsDeleteUser = False
            _importHostWebSetting.IsDisableUser = False
            _importHostWebSetting.AddImportedUsersAsUsersOn = False
            _importHostWebSetting.AddAsUserGroupID = 0
            _importHostWebSetting.httpTokenApiUrl = String.Empty
            _importHostWebSetting.httpTokenclinetId = String.Empty
            _importHostWebSetting.httpTokenclinetSecret = String.Empty
            _importHostWebSetting.httpGroupList = Nothing
            _importHostWebSetting.BearerLoginTokenURL = String.Empty
            _importHostWebSetting.BearerLoginToken = String.Empty
            _importHostWebSetting.httpDefaultSetting = String.Empty
            HandleDeletedUser()
            _globalSettings.ImportHostWEBSetting = _importHostWebSetting
        End If
    End Sub

    ''' <summary>
    ''' Builds a string from the value of the selected item in the combo box.
    ''' </summary>
    ''' <param name="cb">Combo box to get the selected value of.</param>
    Private Function GetComboSelectedItem(ByVal cb As ComboBox) As String
        ' Both paths return the text of the selected item, so index 0 of a column combo returns
        ' the literal "[NONE]". An item must be selected: with SelectedIndex -1, SelectedItem is
        ' Nothing and ToString throws.
        If cb.SelectedIndex = 0 Then Return cb.SelectedItem.ToString()
        Return cb.SelectedItem.ToString()
    End Function

    ''' <summary>
    ''' Makes Enter move focus forward through tab stops, including nested controls, without
    ''' wrapping, so Enter on the last control leaves focus where it is. The form only gets
    ''' child-control keys when KeyPreview is on.
    ''' </summary>
    Private Sub ImportHostfromWebSettingUI_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, False)
        End If
    End Sub

    ''' <summary>
    ''' Fetches sample data from the web API, rebuilds the column lists from it, and restores the
    ''' saved column choices into the combos. The request is built from the settings object, not
    ''' from the text box, so the text box only decides whether a fetch is attempted.
    ''' </summary>
    Private Sub btnGetColumns_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGetColumns.Click

        ' An empty URL ends the handler before the cursor changes, and no message is shown.
        If txtWebApiUrl.Text = "" Then

            Exit Sub
        End If
        ' to fill txt box in field tab(will show field value)
        Me.Cursor = Cursors.WaitCursor
        ' The manager gets the shared _globalSettings along with False. The branch below passes
        ' the settings object that matches the current mode.
        Dim _importHostWebApiManager As SolveZo.BusinessServices.ImportHostWebApiManager = New SolveZo.BusinessServices.ImportHostWebApiManager(False, _globalSettings)
        ' Clears _dt first, so the previous table is gone even if the call below fails.
        _dt = Nothing
        If _Azuresettings = "Azure" Then
            _dt = _importHostWebApiManager.GetDataFromWebApi(_importHostWebSettingAzure)
        Else
            _dt = _importHostWebApiManager.GetDataFromWebApi(_importHostWebSetting)
        End If

        ' A Nothing result counts as a failed request. The localized message may hold literal "\n"
        ' pairs, which are swapped for real line breaks before it is shown.
        If _dt Is Nothing Then
            Dim response As String = ManagerApplication.Singleton.Resources.Strings.ImportWebApiSettingUI_ResponseFail
            response = response.Replace("\n", System.Environment.NewLine)
            ManagerApplication.Singleton.Resources.ShowMessage(response, "Web Service Api Alert:")

            _dt = Nothing
            ' With _dt Nothing, FillColumnNumber leaves only "[NONE]" in each combo and clears the
            ' sample text boxes, so no stale columns remain selectable.
            FillColumnNumber()
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        ' Tab pages 1 and 2 are usable only when the response had at least one row. An empty table
        ' also disables btnGetColumns itself, so this handler cannot run again until another part
        ' of the form enables it.
        If _dt.Rows.Count > 0 Then
            btnGetColumns.Enabled = True
            tcImportWebServiceApi.TabPages.Item(1).Enabled = True
            tcImportWebServiceApi.TabPages.Item(2).Enabled = True
        Else
            btnGetColumns.Enabled = False
            tcImportWebServiceApi.TabPages.Item(1).Enabled = False
            tcImportWebServiceApi.TabPages.Item(2).Enabled = False
        End If
        ' Rebuilding the combos selects index 0 in each one. This raises SelectedIndexChanged, so
        ' the Import button state is recomputed before the saved choices are applied below.
        FillColumnNumber()

        ' to fill value to combo box in Field tab 
        If _Azuresettings = "Azure" Then
            ' Restores the column names saved in the settings object. If a saved name changes a
            ' combo's selection, the column handler refreshes its sample text and the Import
            ' button.
            SetComboSelectedItem(Me.cbFullNameColumnNo, _importHostWebSettingAzure.FullNameColumnNo)
            SetComboSelectedItem(Me.cbFullNameExColumnNo, _importHostWebSettingAzure.FullNameExColumnNo)
            SetComboSelectedItem(Me.cbEmailColumnNo, _importHostWebSettingAzure.EmailColumnNo)
            SetComboSelectedItem(Me.cbPhoneColumnNo, _importHostWebSettingAzure.PhoneColumnNo)
            SetComboSelectedItem(Me.cbCellPhoneColumnNo, _importHostWebSettingAzure.CellPhoneColumnNo)
            SetComboSelectedItem(Me.cbDepartmentColumnNo, _importHostWebSettingAzure.DepartmentColumnNo)
            SetComboSelectedItem(Me.cbLocationColumnNo, _importHostWebSettingAzure.LocationColumnNo)
            SetComboSelectedItem(Me.cbCompanyColumnNo, _importHostWebSettingAzure.CompanyColumnNo)
            SetComboSelectedItem(Me.cbExternalIdColumnNo, _importHostWebSettingAzure.ExternalIdColumnNo)
            SetComboSelectedItem(Me.cbUserIdColumnNo, _importHostWebSettingAzure.UserIdColumnNo)
        Else
            SetComboSelectedItem(Me.cbFullNameColumnNo, _importHostWebSetting.FullNameColumnNo)
            SetComboSelectedItem(Me.cbFullNameExColumnNo, _importHostWebSetting.FullNameExColumnNo)
            SetComboSelectedItem(Me.cbEmailColumnNo, _importHostWebSetting.EmailColumnNo)
            SetComboSelectedItem(Me.cbPhoneColumnNo, _importHostWebSetting.PhoneColumnNo)
            SetComboSelectedItem(Me.cbCellPhoneColumnNo, _importHostWebSetting.CellPhoneColumnNo)
            SetComboSelectedItem(Me.cbDepartmentColumnNo, _importHostWebSetting.DepartmentColumnNo)
            SetComboSelectedItem(Me.cbLocationColumnNo, _importHostWebSetting.LocationColumnNo)
            SetComboSelectedItem(Me.cbCompanyColumnNo, _importHostWebSetting.CompanyColumnNo)
            SetComboSelectedItem(Me.cbExternalIdColumnNo, _importHostWebSetting.ExternalIdColumnNo)
            SetComboSelectedItem(Me.cbUserIdColumnNo, _importHostWebSetting.UserIdColumnNo)
        End If
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Rebuilds the ten column combos so that each holds "[NONE]" followed by the _dt column names
    ''' in table order, and clears the sample text boxes. For example, columns id, name, mail give
    ''' items [NONE], id, name, mail, and picking mail gives SelectedIndex 3, which maps to column
    ''' 2.
    ''' </summary>
    Private Sub FillColumnNumber()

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

        ' Only nine text boxes are cleared because the two full-name combos share
        ' txtFullNameSourceColumnValue.
        txtFullNameSourceColumnValue.Text = String.Empty
        txtEmailSourceColumnValue.Text = String.Empty
        txtPhoneSourceColumnValue.Text = String.Empty
        txtCellPhoneSourceColumnValue.Text = String.Empty
        txtDepartmentSourceColumnValue.Text = String.Empty
        txtLocationSourceColumnValue.Text = String.Empty
        txtCompanySourceColumnValue.Text = String.Empty
        txtExternalIdSourceColumnValue.Text = String.Empty
        txtUserIdSourceColumnValue.Text = String.Empty

        ' When _dt is Nothing, each combo keeps only "[NONE]".
        If _dt IsNot Nothing Then
            For i As Integer = 0 To _dt.Columns.Count - 1
                cbFullNameColumnNo.Items.Add(_dt.Columns.Item(i).ColumnName)
                cbFullNameExColumnNo.Items.Add(_dt.Columns.Item(i).ColumnName)
                cbEmailColumnNo.Items.Add(_dt.Columns.Item(i).ColumnName)
                cbPhoneColumnNo.Items.Add(_dt.Columns.Item(i).ColumnName)
                cbCellPhoneColumnNo.Items.Add(_dt.Columns.Item(i).ColumnName)
                cbDepartmentColumnNo.Items.Add(_dt.Columns.Item(i).ColumnName)
                cbLocationColumnNo.Items.Add(_dt.Columns.Item(i).ColumnName)
                cbCompanyColumnNo.Items.Add(_dt.Columns.Item(i).ColumnName)
                cbExternalIdColumnNo.Items.Add(_dt.Columns.Item(i).ColumnName)
                cbUserIdColumnNo.Items.Add(_dt.Columns.Item(i).ColumnName)
            Next
        End If

        ' Setting index 0 after Clear changes the selection from -1, so SelectedIndexChanged fires
        ' for each combo that the column handler listens to. cbUserIdColumnNo is not in that
        ' handler's list.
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

    End Sub

    ''' <summary>
    ''' Writes the values of the selected column from the first three rows of _dt into tb, one row
    ''' per line. The full-name combos instead build each line from both full-name selections.
    ''' </summary>
    Private Sub FillSourceColumnValue(ByVal cb As ComboBox, ByVal tb As TextBox)

        Dim i As Integer = 0
        tb.Text = String.Empty

        ' Combos are matched by Name. Either full-name combo rebuilds the shared text box from
        ' both current selections. Example: FullName at index 1 (column 0) and FullNameEx at index
        ' 2 (column 1), with row 0 holding Ann and Lee, gives "Ann Lee". If both are at "[NONE]",
        ' the loop still runs, so three rows give a box with only two line breaks.
        If cb.Name = cbFullNameColumnNo.Name OrElse cb.Name = cbFullNameExColumnNo.Name Then
            While (_dt IsNot Nothing) AndAlso _dt.Rows.Count - 1 >= i AndAlso i < 3
                If i > 0 Then tb.Text = tb.Text & System.Environment.NewLine
                If cbFullNameColumnNo.SelectedIndex > 0 AndAlso cbFullNameExColumnNo.SelectedIndex > 0 Then
                    tb.Text = tb.Text + _dt.Rows(i).Item(cbFullNameColumnNo.SelectedIndex - 1).ToString() + " " + _dt.Rows(i).Item(cbFullNameExColumnNo.SelectedIndex - 1).ToString()
                ElseIf cbFullNameColumnNo.SelectedIndex > 0 Then
                    tb.Text = tb.Text + _dt.Rows(i).Item(cbFullNameColumnNo.SelectedIndex - 1).ToString()
                ElseIf cbFullNameExColumnNo.SelectedIndex > 0 Then
                    tb.Text = tb.Text + _dt.Rows(i).Item(cbFullNameExColumnNo.SelectedIndex - 1).ToString()
                End If

                i += 1
                ' Handles pending window messages after each row, so the box repaints during the
                ' loop and other queued events can run before it ends.
                Application.DoEvents()
            End While
        Else
            ' Index 0 is "[NONE]", so the text box stays empty.
            If cb.SelectedIndex > 0 Then
                ' Subtracts one to skip the "[NONE]" item and get the DataTable column index.
                Dim colNumber As Integer = cb.SelectedIndex - 1
                ' The combo items come from _dt's columns, so colNumber is at most Columns.Count -
                ' 1 while _dt is the table the combo was filled from. The row limit stops after
                ' three rows or at the end of the table, whichever comes first.
                While (_dt IsNot Nothing) AndAlso _dt.Rows.Count - 1 >= i AndAlso _dt.Columns.Count >= colNumber AndAlso i < 3
                    If i > 0 Then tb.Text = tb.Text & System.Environment.NewLine
                    tb.Text = tb.Text + _dt.Rows(i).Item(colNumber).ToString()

                    i += 1
                    Application.DoEvents()
                End While
            End If
        End If


    End Sub

#Region "Column events"

    ''' <summary>
    ''' Handles nine of the ten column combos; cbUserIdColumnNo is not among them, so its changes
    ''' neither affect Import nor fill a sample box. Import is enabled when any of the nine is set
    ''' to a real column. The chain stops testing once one is found. Example: only Email set, so
    ''' FullName, ExternalId and FullNameEx give False and Email gives True.
    ''' </summary>
    Private Sub cbColumnNumber_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbFullNameColumnNo.SelectedIndexChanged, _
    cbFullNameExColumnNo.SelectedIndexChanged, cbEmailColumnNo.SelectedIndexChanged, cbCellPhoneColumnNo.SelectedIndexChanged, _
    cbCompanyColumnNo.SelectedIndexChanged, cbDepartmentColumnNo.SelectedIndexChanged, cbLocationColumnNo.SelectedIndexChanged, _
    cbExternalIdColumnNo.SelectedIndexChanged, cbPhoneColumnNo.SelectedIndexChanged
        btnImportNow.Enabled = cbFullNameColumnNo.SelectedIndex > 0
        If btnImportNow.Enabled = False Then btnImportNow.Enabled = cbExternalIdColumnNo.SelectedIndex > 0
        If btnImportNow.Enabled = False Then btnImportNow.Enabled = cbFullNameExColumnNo.SelectedIndex > 0
        If btnImportNow.Enabled = False Then btnImportNow.Enabled = cbEmailColumnNo.SelectedIndex > 0
        If btnImportNow.Enabled = False Then btnImportNow.Enabled = cbPhoneColumnNo.SelectedIndex > 0
        If btnImportNow.Enabled = False Then btnImportNow.Enabled = cbCellPhoneColumnNo.SelectedIndex > 0
        If btnImportNow.Enabled = False Then btnImportNow.Enabled = cbDepartmentColumnNo.SelectedIndex > 0
        If btnImportNow.Enabled = False Then btnImportNow.Enabled = cbLocationColumnNo.SelectedIndex > 0
        If btnImportNow.Enabled = False Then btnImportNow.Enabled = cbCompanyColumnNo.SelectedIndex > 0

        ' The sender is one of the combos listed above, so the cast holds. Its name picks the text
        ' box that shows its samples.
        Dim cb As ComboBox = DirectCast(sender, ComboBox)
        Select Case cb.Name
            Case cbExternalIdColumnNo.Name
                FillSourceColumnValue(cb, txtExternalIdSourceColumnValue)
            Case cbFullNameColumnNo.Name
                FillSourceColumnValue(cb, txtFullNameSourceColumnValue)
            ' The extension combo writes to the same full-name box, which FillSourceColumnValue
            ' rebuilds from both full-name selections.
            Case cbFullNameExColumnNo.Name
                FillSourceColumnValue(cb, txtFullNameSourceColumnValue)
            Case cbEmailColumnNo.Name
                FillSourceColumnValue(cb, txtEmailSourceColumnValue)
            Case cbPhoneColumnNo.Name
                FillSourceColumnValue(cb, txtPhoneSourceColumnValue)
            Case cbCellPhoneColumnNo.Name
                FillSourceColumnValue(cb, txtCellPhoneSourceColumnValue)
            Case cbDepartmentColumnNo.Name
                FillSourceColumnValue(cb, txtDepartmentSourceColumnValue)
            Case cbLocationColumnNo.Name
                FillSourceColumnValue(cb, txtLocationSourceColumnValue)
            Case cbCompanyColumnNo.Name
                FillSourceColumnValue(cb, txtCompanySourceColumnValue)
        End Select

    End Sub

#End Region

    ''' <summary>
    ''' Fills a group picker whose first entry is a placeholder Group carrying only
    ''' _cmbSelectGroupItemText as its name, followed by the groups from ManagerApplication. Index 0
    ''' selected therefore means no group has been chosen.
    ''' </summary>
    Private Sub FillGroups(ByVal cmb As ComboBox)
        cmb.Items.Clear()

        Dim noGroupItem As New Group
        noGroupItem.GroupName = _cmbSelectGroupItemText
        cmb.Items.Add(noGroupItem)

        ' Groups are added as objects, so callers read the chosen Group from SelectedItem rather
        ' than from text.
        Dim groupList As Group.List = ManagerApplication.Singleton.GetGroups()
        For Each g As Group In groupList
            cmb.Items.Add(g)
        Next

        cmb.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Offers AND and OR for joining filter conditions, with AND selected by default. The items are
    ''' Operand objects whose OperandName is shown and whose OperandType is the value.
    ''' </summary>
    Private Sub FillOperand()

        cbOperand.Items.Clear()
        Dim st As ManagerStringTable = ManagerApplication.Singleton.Resources.Strings

        cbOperand.Items.Add(Operand.GetOperand(st.ImportTextFileSettingUI_OperandAND, OperandType.And))
        cbOperand.Items.Add(Operand.GetOperand(st.ImportTextFileSettingUI_OperandOR, OperandType.Or))

        st = Nothing

        ' DisplayMember and ValueMember name Operand properties. They are set after the items are
        ' added, and the list shows each Operand's OperandName.
        cbOperand.DisplayMember = "OperandName"
        cbOperand.ValueMember = "OperandType"

        cbOperand.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Lists the fields a filter can test, with None at index 0 and selected by default. Only
    ''' FullName, Email, Phone, CellPhone, Department, Location and Company are offered. The labels
    ''' come from the text-file import string table.
    ''' </summary>
    Private Sub FillFields()

        cbFieldName.Items.Clear()
        Dim st As ManagerStringTable = ManagerApplication.Singleton.Resources.Strings
        cbFieldName.Items.Insert(0, Field.GetField(st.ImportTextFileSettingUI_FieldNONE, FieldType.None))
        cbFieldName.Items.Add(Field.GetField(st.ImportTextFileSettingUI_FieldFullName, FieldType.FullName))
        cbFieldName.Items.Add(Field.GetField(st.ImportTextFileSettingUI_FieldEmail, FieldType.Email))
        cbFieldName.Items.Add(Field.GetField(st.ImportTextFileSettingUI_FieldPhone, FieldType.Phone))
        cbFieldName.Items.Add(Field.GetField(st.ImportTextFileSettingUI_FieldCellPhone, FieldType.CellPhone))
        cbFieldName.Items.Add(Field.GetField(st.ImportTextFileSettingUI_FieldDepartment, FieldType.Department))
        cbFieldName.Items.Add(Field.GetField(st.ImportTextFileSettingUI_FieldLocation, FieldType.Location))
        cbFieldName.Items.Add(Field.GetField(st.ImportTextFileSettingUI_FieldCompany, FieldType.Company))
        st = Nothing
        cbFieldName.DisplayMember = "FieldName"
        cbFieldName.ValueMember = "FieldType"
        cbFieldName.SelectedIndex = 0


    End Sub

    ''' <summary>
    ''' Choosing a real field refills the condition list, which selects its first entry. Choosing
    ''' None empties the list and leaves no condition selected.
    ''' </summary>
    Private Sub cbFieldName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbFieldName.SelectedIndexChanged
        If cbFieldName.SelectedIndex > 0 Then
            FillCondition()
        Else
            cbCondition.Items.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Fills the ten filter conditions, from IsNull through EndsWith, and selects IsNull. Because
    ''' the list is rebuilt on every field change, switching fields always resets the condition to
    ''' IsNull.
    ''' </summary>
    Private Sub FillCondition()
        cbCondition.Items.Clear()
        Dim st As ManagerStringTable = ManagerApplication.Singleton.Resources.Strings

        cbCondition.Items.Add(Condition.GetCondition(st.ImportTextFileSettingUI_ConditionIsNull, ConditionType.IsNull))
        cbCondition.Items.Add(Condition.GetCondition(st.ImportTextFileSettingUI_ConditionIsNotNull, ConditionType.IsNotNull))
        cbCondition.Items.Add(Condition.GetCondition(st.ImportTextFileSettingUI_ConditionIsEmpty, ConditionType.IsEmpty))
        cbCondition.Items.Add(Condition.GetCondition(st.ImportTextFileSettingUI_ConditionIsNotEmpty, ConditionType.IsNotEmpty))
        cbCondition.Items.Add(Condition.GetCondition(st.ImportTextFileSettingUI_ConditionIsEqualTo, ConditionType.IsEqualTo))
        cbCondition.Items.Add(Condition.GetCondition(st.ImportTextFileSettingUI_ConditionIsNotEqualTo, ConditionType.IsNotEqualTo))
        cbCondition.Items.Add(Condition.GetCondition(st.ImportTextFileSettingUI_ConditionContain, ConditionType.Contain))
        cbCondition.Items.Add(Condition.GetCondition(st.ImportTextFileSettingUI_ConditionDoesNotContain, ConditionType.DoesNotContain))
        cbCondition.Items.Add(Condition.GetCondition(st.ImportTextFileSettingUI_ConditionStartsWith, ConditionType.StartsWith))
        cbCondition.Items.Add(Condition.GetCondition(st.ImportTextFileSettingUI_ConditionEndsWith, ConditionType.EndsWith))

        st = Nothing
        ' Sets ConditionName as the shown text and ConditionType as the value, matching how the
        ' operand and field combos are set up.
        cbCondition.DisplayMember = "ConditionName"
        cbCondition.ValueMember = "ConditionType"
        cbCondition.SelectedIndex = 0
    End Sub
#End Region


End Class
