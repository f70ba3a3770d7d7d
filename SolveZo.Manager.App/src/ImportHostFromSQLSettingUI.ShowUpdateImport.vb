' Loads an SQL host-import setting into the form's controls, lets the user map source columns to
' host fields with a preview of up to three rows, then writes the edits back, saves them or runs
' an import at once. ShowObject and UpdateObject copy values in opposite directions between
' _importHostSqlSetting and the controls, and UpdateObject also puts the setting into
' _globalSettings, which SaveSettings and StartImport then read. FillColumnNumber queries the
' database into the shared _dt and rebuilds each column combo as [NONE] followed by 1-based column
' numbers, so index 0 means unmapped throughout. Both save buttons and Import Now call
' UpdateObject first, so they act on what is currently on screen.
Imports Alnovik.ApplicationFramework
Imports Alnovik.BusinessServices
Imports SolveZo.Common
Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices

Partial Public Class ImportHostFromSQLSettingUI
    Inherits Form
    Implements ILocalizable

#Region "Private Methods"
    ''' <summary>
    ''' Copies the setting into the controls; UpdateObject is its reverse. Connection fields come
    ''' first because FillColumnNumber reads them to decide whether to run a query.
    ''' </summary>
    Private Sub ShowObject()
        cmbServer.Text = _importHostSqlSetting.ServerName
        txtUserName.Text = _importHostSqlSetting.UserID
        txtPassword.Text = _importHostSqlSetting.Password
        cmbDatabase.Text = _importHostSqlSetting.DatabaseName
        cmbTable.Text = _importHostSqlSetting.TableName

        numInterval.Value = _importHostSqlSetting.ImportInterval
        dtpImportAtTime.Value = _importHostSqlSetting.ImportAtTime

        ' Stored source values pass through ApplyMacros before display. UpdateObject stores line
        ' breaks as the two characters backslash and n.
        With ManagerApplication.Singleton.Resources.Strings
            txtFullNameSourceColumnValue.Text = .ApplyMacros(_importHostSqlSetting.FullNameSourceValue)
            txtEmailSourceColumnValue.Text = .ApplyMacros(_importHostSqlSetting.EmailSourceValue)
            txtPhoneSourceColumnValue.Text = .ApplyMacros(_importHostSqlSetting.PhoneSourceValue)
            txtCellPhoneSourceColumnValue.Text = .ApplyMacros(_importHostSqlSetting.CellPhoneSourceValue)
            txtDepartmentSourceColumnValue.Text = .ApplyMacros(_importHostSqlSetting.DepartmentSourceValue)
            txtLocationSourceColumnValue.Text = .ApplyMacros(_importHostSqlSetting.LocationSourceValue)
            txtCompanySourceColumnValue.Text = .ApplyMacros(_importHostSqlSetting.CompanySourceValue)
            txtExternalIdSourceColumnValue.Text = .ApplyMacros(_importHostSqlSetting.ExternalIdSourceValue)
            txtUserIdSourceColumnValue.Text = .ApplyMacros(_importHostSqlSetting.UserIdSourceValue)
        End With

        ' The column lists are rebuilt before the saved numbers are selected, because
        ' SetComboSelectedItem can only match a number that is already an item. FillColumnNumber
        ' also empties the preview boxes. Selecting an item below raises
        ' cbColumnNumber_SelectedIndexChanged for the combos it handles, which fills those boxes
        ' again from _dt.
        FillColumnNumber()
        SetComboSelectedItem(cbFullNameColumnNo, _importHostSqlSetting.FullNameColumnNo)
        SetComboSelectedItem(cbFullNameExColumnNo, _importHostSqlSetting.FullNameExColumnNo)
        SetComboSelectedItem(cbEmailColumnNo, _importHostSqlSetting.EmailColumnNo)
        SetComboSelectedItem(cbPhoneColumnNo, _importHostSqlSetting.PhoneColumnNo)
        SetComboSelectedItem(cbCellPhoneColumnNo, _importHostSqlSetting.CellPhoneColumnNo)
        SetComboSelectedItem(cbDepartmentColumnNo, _importHostSqlSetting.DepartmentColumnNo)
        SetComboSelectedItem(cbLocationColumnNo, _importHostSqlSetting.LocationColumnNo)
        SetComboSelectedItem(cbCompanyColumnNo, _importHostSqlSetting.CompanyColumnNo)
        SetComboSelectedItem(cbExternalIdColumnNo, _importHostSqlSetting.ExternalIdColumnNo)
        SetComboSelectedItem(cbUserIdColumnNo, _importHostSqlSetting.UserIdColumnNo)

        chkHandleDeletedUsers.Checked = _importHostSqlSetting.UseHandlerOfDeletedUsers
        optDelete.Checked = _importHostSqlSetting.IsDeleteUser
        optDisable.Checked = _importHostSqlSetting.IsDisableUser
        chkAddImportedUsersAsUsersOn.Checked = _importHostSqlSetting.AddImportedUsersAsUsersOn
        ' Groups are matched by ID.Number, not by reference. If no group matches, the combo keeps
        ' the selection it already had.
        For Each g As Group In cboAddAsImportedUsersGroup.Items
            If g.ID.Number = _importHostSqlSetting.AddAsUserGroupID Then
                cboAddAsImportedUsersGroup.SelectedItem = g
                Exit For
            End If
        Next
        HandleDeletedUser()
    End Sub

    ''' <summary>
    ''' Selects a 1-based column number in a column combo. Zero or a negative value selects the
    ''' [NONE] entry that FillColumnNumber puts at index 0.
    ''' </summary>
    Private Sub SetComboSelectedItem(ByRef cb As System.Windows.Forms.ComboBox, ByVal Value As Integer)
        If Value > 0 Then
            ' Items are boxed Integers, so the match is by value. For example, a saved value of 3
            ' selects the item 3, which stands for DataTable column index 2.
            cb.SelectedItem = Value
        Else
            cb.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Reads the controls back into _importHostSqlSetting and hands the setting to _globalSettings.
    ''' Every save path and StartImport call this first.
    ''' </summary>
    Private Sub UpdateObject()
        _importHostSqlSetting.ServerName = cmbServer.Text
        _importHostSqlSetting.UserID = txtUserName.Text
        _importHostSqlSetting.Password = txtPassword.Text
        _importHostSqlSetting.DatabaseName = cmbDatabase.Text
        _importHostSqlSetting.TableName = cmbTable.Text

        ' The NumericUpDown value is a Decimal, so CInt converts it before it is stored in the
        ' integer field.
        _importHostSqlSetting.ImportInterval = CInt(numInterval.Value)
        _importHostSqlSetting.ImportAtTime = dtpImportAtTime.Value

        _importHostSqlSetting.FullNameColumnNo = GetComboSelectedItem(cbFullNameColumnNo)
        _importHostSqlSetting.FullNameExColumnNo = GetComboSelectedItem(cbFullNameExColumnNo)
        _importHostSqlSetting.EmailColumnNo = GetComboSelectedItem(cbEmailColumnNo)
        _importHostSqlSetting.PhoneColumnNo = GetComboSelectedItem(cbPhoneColumnNo)
        _importHostSqlSetting.CellPhoneColumnNo = GetComboSelectedItem(cbCellPhoneColumnNo)
        _importHostSqlSetting.DepartmentColumnNo = GetComboSelectedItem(cbDepartmentColumnNo)
        _importHostSqlSetting.LocationColumnNo = GetComboSelectedItem(cbLocationColumnNo)
        _importHostSqlSetting.CompanyColumnNo = GetComboSelectedItem(cbCompanyColumnNo)
        _importHostSqlSetting.ExternalIdColumnNo = GetComboSelectedItem(cbExternalIdColumnNo)
        _importHostSqlSetting.UserIdColumnNo = GetComboSelectedItem(cbUserIdColumnNo)

        ' Preview boxes join rows with Environment.NewLine. In VB, "\n" is a literal backslash
        ' followed by n, not a line break, so each stored value stays on a single line.
        _importHostSqlSetting.FullNameSourceValue = txtFullNameSourceColumnValue.Text.Replace(Environment.NewLine, "\n")
        _importHostSqlSetting.EmailSourceValue = txtEmailSourceColumnValue.Text.Replace(Environment.NewLine, "\n")
        _importHostSqlSetting.PhoneSourceValue = txtPhoneSourceColumnValue.Text.Replace(Environment.NewLine, "\n")
        _importHostSqlSetting.CellPhoneSourceValue = txtCellPhoneSourceColumnValue.Text.Replace(Environment.NewLine, "\n")
        _importHostSqlSetting.DepartmentSourceValue = txtDepartmentSourceColumnValue.Text.Replace(Environment.NewLine, "\n")
        _importHostSqlSetting.LocationSourceValue = txtLocationSourceColumnValue.Text.Replace(Environment.NewLine, "\n")
        _importHostSqlSetting.CompanySourceValue = txtCompanySourceColumnValue.Text.Replace(Environment.NewLine, "\n")
        _importHostSqlSetting.ExternalIdSourceValue = txtExternalIdSourceColumnValue.Text.Replace(Environment.NewLine, "\n")
        _importHostSqlSetting.UserIdSourceValue = txtUserIdSourceColumnValue.Text.Replace(Environment.NewLine, "\n")

        _importHostSqlSetting.UseHandlerOfDeletedUsers = chkHandleDeletedUsers.Checked
        _importHostSqlSetting.IsDeleteUser = optDelete.Checked
        _importHostSqlSetting.IsDisableUser = optDisable.Checked
        _importHostSqlSetting.AddImportedUsersAsUsersOn = chkAddImportedUsersAsUsersOn.Checked
        ' A group ID is kept only when the option is on and a group is selected. Otherwise it is
        ' reset to 0, so a stale group is not left behind.
        If chkAddImportedUsersAsUsersOn.Checked AndAlso _
            cboAddAsImportedUsersGroup.SelectedItem IsNot Nothing Then
            Me._importHostSqlSetting.AddAsUserGroupID = CType(cboAddAsImportedUsersGroup.SelectedItem, Group).ID.Number
        Else
            Me._importHostSqlSetting.AddAsUserGroupID = 0L
        End If

        Me.HandleDeletedUser()
        ' SaveSettings and StartImport read the setting through _globalSettings, so this
        ' assignment must come before either of them runs.
        Me._globalSettings.ImportHostSQLSetting = Me._importHostSqlSetting
    End Sub

    ''' <summary>
    ''' Returns the 1-based column number shown in a column combo, or 0 for the [NONE] entry at
    ''' index 0.
    ''' </summary>
    Private Function GetComboSelectedItem(ByVal cb As ComboBox) As Integer
        If cb.SelectedIndex = 0 Then
            Return cb.SelectedIndex
        Else
            ' When nothing is selected (SelectedIndex -1), SelectedItem is Nothing and the
            ' conversion to Integer gives 0, so that case also reads as unmapped.
            Return CType(cb.SelectedItem, Integer)
        End If
    End Function

    Private Sub ImportTextFileSettingUI_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter moves focus to the next tab stop, searching nested controls. The last argument
            ' stops it wrapping back to the first control.
            Me.SelectNextControl(Me.ActiveControl, True, True, True, False)
        End If
    End Sub

    Private Sub btnGetColumns_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnGetColumns.Click
        FillColumnNumber()
    End Sub

    ''' <summary>
    ''' Enables Get Columns only when the same fields that FillColumnNumber checks before querying
    ''' are filled. Text that is only whitespace counts as empty.
    ''' </summary>
    Private Sub SyncControl() Handles cmbServer.TextChanged, _
        txtPassword.TextChanged, txtUserName.TextChanged, cmbTable.TextChanged
        btnGetColumns.Enabled = _
            cmbServer.Text.Trim <> String.Empty AndAlso _
            txtUserName.Text.Trim <> String.Empty AndAlso _
            txtPassword.Text.Trim <> String.Empty AndAlso _
            cmbDatabase.Text.Trim <> String.Empty AndAlso _
            (cmbTable.Text.Trim <> String.Empty OrElse _
             _sqlQuery.Trim <> String.Empty)
    End Sub

    ''' <summary>
    ''' Rebuilds all ten column combos from _dt. When the connection fields are complete, it first
    ''' requeries _dt; otherwise it lists the columns of whatever table _dt already holds.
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

        ' Index 0 is always [NONE]. GetComboSelectedItem, SetComboSelectedItem and the change
        ' handlers rely on this to mean that no column is mapped.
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

        'Read from table
        If cmbServer.Text.Trim <> String.Empty AndAlso _
            txtUserName.Text.Trim <> String.Empty AndAlso _
            txtPassword.Text.Trim <> String.Empty AndAlso _
            cmbDatabase.Text.Trim <> String.Empty AndAlso _
            (cmbTable.Text.Trim <> String.Empty OrElse _
             _sqlQuery.Trim <> String.Empty) Then
            Dim stStrQuery As String = String.Empty

            ' The guard above checks the _sqlQuery field, while the query text comes from the
            ' setting's SQLQuery. A stored query takes precedence, and otherwise every column of
            ' the chosen table is read.
            If _importHostSqlSetting.SQLQuery = String.Empty Then
                If cmbTable.Text <> String.Empty Then
                    stStrQuery = "SELECT * FROM " & cmbTable.Text
                End If
            Else
                stStrQuery = _importHostSqlSetting.SQLQuery
            End If

            If stStrQuery <> String.Empty Then
                ' The result replaces _dt, which later previews read.
                _dt = SQLQueryToolUI.ExecuteQuery(GetSqlBuilder().ConnectionString, stStrQuery)
            End If
        End If

        ' Numbers start at 1, so they match the stored column numbers. For example, a four-column
        ' result gives [NONE], 1, 2, 3, 4.
        For i As Integer = 1 To _dt.Columns.Count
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
        ' Resetting to [NONE] raises the selection-change handler for each combo it handles, which
        ' updates the Import Now button and the previews.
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
    ''' Writes into tb a preview of the selected column from at most the first three rows of _dt,
    ''' one row per line. It stops early if _dt has fewer rows or is Nothing.
    ''' </summary>
    Private Sub FillSourceColumnValue(ByVal cb As ComboBox, ByVal tb As TextBox)
        tb.Text = String.Empty
        Dim rowIndex As Integer = 0

        ' Either full-name combo rebuilds the whole full-name preview from both combos, so
        ' changing one of them never drops the other half.
        If cb.Name = cbFullNameColumnNo.Name OrElse cb.Name = cbFullNameExColumnNo.Name Then
            While Not _dt Is Nothing AndAlso _dt.Rows.Count - 1 >= rowIndex AndAlso rowIndex < 3
                If rowIndex > 0 Then
                    tb.Text &= Environment.NewLine
                End If
                ' With both columns mapped, the values are joined by a space. For example, "Ann"
                ' in column 2 and "Lee" in column 3 preview as "Ann Lee".
                If Me.cbFullNameColumnNo.SelectedIndex > 0 AndAlso cbFullNameExColumnNo.SelectedIndex > 0 Then
                    tb.Text &= _dt.Rows(rowIndex)(CType(cbFullNameColumnNo.SelectedItem, Integer) - 1).ToString() & " " & _
                        _dt.Rows(rowIndex)(CType(cbFullNameExColumnNo.SelectedItem, Integer) - 1).ToString()
                ElseIf Me.cbFullNameColumnNo.SelectedIndex > 0 Then
                    tb.Text &= _dt.Rows(rowIndex)(CType(cbFullNameColumnNo.SelectedItem, Integer) - 1).ToString()
                ElseIf cbFullNameExColumnNo.SelectedIndex > 0 Then
                    tb.Text &= _dt.Rows(rowIndex)(CType(cbFullNameExColumnNo.SelectedItem, Integer) - 1).ToString()
                End If
                rowIndex = rowIndex + 1
                ' Lets the form process pending messages between rows while the text box grows.
                Application.DoEvents()
            End While
        Else
            ' [NONE] leaves the text box empty, because it was cleared at the top of this method.
            If cb.SelectedIndex > 0 Then
                Dim columnIndex As Integer = CType(cb.SelectedItem, Integer) - 1

                While Not _dt Is Nothing AndAlso _dt.Rows.Count - 1 >= rowIndex AndAlso _dt.Columns.Count >= columnIndex AndAlso rowIndex < 3
                    If rowIndex > 0 Then
                        tb.Text &= Environment.NewLine
                    End If
                    tb.Text &= _dt.Rows(rowIndex)(columnIndex).ToString()
                    rowIndex = rowIndex + 1
                    Application.DoEvents()
                End While
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shared handler for the column combos listed here; cbUserIdColumnNo is not among them. It
    ''' updates the Import Now button and then refreshes the preview that belongs to the combo that
    ''' changed.
    ''' </summary>
    Private Sub cbColumnNumber_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cbCompanyColumnNo.SelectedIndexChanged, cbLocationColumnNo.SelectedIndexChanged, cbDepartmentColumnNo.SelectedIndexChanged, _
        cbCellPhoneColumnNo.SelectedIndexChanged, cbPhoneColumnNo.SelectedIndexChanged, cbEmailColumnNo.SelectedIndexChanged, cbFullNameColumnNo.SelectedIndexChanged, cbFullNameExColumnNo.SelectedIndexChanged, cbExternalIdColumnNo.SelectedIndexChanged

        ' This chain of checks is equivalent to an Or across these nine combos: Import Now is
        ' enabled once any one of them maps a column.
        btnImportNow.Enabled = (cbFullNameColumnNo.SelectedIndex > 0)
        If Not btnImportNow.Enabled Then
            btnImportNow.Enabled = (cbExternalIdColumnNo.SelectedIndex > 0)
        End If
        If Not btnImportNow.Enabled Then
            btnImportNow.Enabled = (cbFullNameExColumnNo.SelectedIndex > 0)
        End If
        If Not btnImportNow.Enabled Then
            btnImportNow.Enabled = (cbEmailColumnNo.SelectedIndex > 0)
        End If
        If Not btnImportNow.Enabled Then
            btnImportNow.Enabled = (cbPhoneColumnNo.SelectedIndex > 0)
        End If
        If Not btnImportNow.Enabled Then
            btnImportNow.Enabled = (cbCellPhoneColumnNo.SelectedIndex > 0)
        End If
        If Not btnImportNow.Enabled Then
            btnImportNow.Enabled = (cbDepartmentColumnNo.SelectedIndex > 0)
        End If
        If Not btnImportNow.Enabled Then
            btnImportNow.Enabled = (cbLocationColumnNo.SelectedIndex > 0)
        End If
        If Not btnImportNow.Enabled Then
            btnImportNow.Enabled = (cbCompanyColumnNo.SelectedIndex > 0)
        End If

        Dim cb As ComboBox = DirectCast(sender, ComboBox)
        Select Case cb.Name
            Case cbExternalIdColumnNo.Name
                FillSourceColumnValue(cb, txtExternalIdSourceColumnValue)
            Case cbFullNameColumnNo.Name
                FillSourceColumnValue(cb, txtFullNameSourceColumnValue)
            ' Both full-name combos feed one text box, which FillSourceColumnValue fills with the
            ' combined value.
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

    ''' <summary>
    ''' Fills a group combo with a placeholder at index 0, captioned by _cmbSelectGroupItemText,
    ''' followed by the groups returned by ManagerApplication, and selects the placeholder.
    ''' </summary>
    Private Sub FillGroups(ByVal cmb As System.Windows.Forms.ComboBox)
        cmb.Items.Clear()
        'Create a dumb group. Select Group Option will be added.
        Dim aGroup As New Group
        aGroup.GroupName = _cmbSelectGroupItemText

        'Insert dumb group for Adding Item: Select Groups
        cmb.Items.Add(aGroup)

        Dim managerGroups As Group.List = ManagerApplication.Singleton.GetGroups()
        For Each g As Group In managerGroups
            cmb.Items.Add(g)
        Next
        cmb.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Offers the AND and OR operands with localized captions; DisplayMember and ValueMember name
    ''' properties of the operand items.
    ''' </summary>
    Private Sub FillOperand()
        cbOperand.Items.Clear()
        With ManagerApplication.Singleton.Resources.Strings
            cbOperand.Items.Add(Operand.GetOperand(.ImportTextFileSettingUI_OperandAND, OperandType.OperandAnd))
            cbOperand.Items.Add(Operand.GetOperand(.ImportTextFileSettingUI_OperandOR, OperandType.OperandOr))
        End With
        cbOperand.DisplayMember = "OperandName"
        cbOperand.ValueMember = "OperandType"
        cbOperand.SelectedIndex = 0
    End Sub
    ''' <summary>
    ''' Lists the filterable fields with a NONE entry at index 0. cbFieldName_SelectedIndexChanged
    ''' treats index 0 as no field.
    ''' </summary>
    Private Sub FillFields()
        'cbField
        cbFieldName.Items.Clear()
        With ManagerApplication.Singleton.Resources.Strings
            cbFieldName.Items.Insert(0, Field.GetField(.ImportTextFileSettingUI_FieldNONE, FieldType.FieldNone))

            cbFieldName.Items.Add(Field.GetField(.ImportTextFileSettingUI_FieldFullName, FieldType.FieldFullName))
            cbFieldName.Items.Add(Field.GetField(.ImportTextFileSettingUI_FieldEmail, FieldType.FieldEmail))
            cbFieldName.Items.Add(Field.GetField(.ImportTextFileSettingUI_FieldPhone, FieldType.FieldPhone))
            cbFieldName.Items.Add(Field.GetField(.ImportTextFileSettingUI_FieldCellPhone, FieldType.FieldCellPhone))
            cbFieldName.Items.Add(Field.GetField(.ImportTextFileSettingUI_FieldDepartment, FieldType.FieldDepartment))
            cbFieldName.Items.Add(Field.GetField(.ImportTextFileSettingUI_FieldLocation, FieldType.FieldLocation))
            cbFieldName.Items.Add(Field.GetField(.ImportTextFileSettingUI_FieldCompany, FieldType.FieldCompany))
        End With
        cbFieldName.DisplayMember = "FieldName"
        cbFieldName.ValueMember = "FieldType"
        cbFieldName.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Conditions are offered only for a real field. Choosing NONE empties the condition list.
    ''' </summary>
    Private Sub cbFieldName_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cbFieldName.SelectedIndexChanged
        If cbFieldName.SelectedIndex > 0 Then
            FillCondition()
        Else
            cbCondition.Items.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Fills the six text conditions and preselects the first one, "is equal to".
    ''' </summary>
    Private Sub FillCondition()
        cbCondition.Items.Clear()
        With ManagerApplication.Singleton.Resources.Strings
            cbCondition.Items.Add(Condition.GetCondition(.ImportTextFileSettingUI_ConditionIsEqualTo, ConditionType.IsEqualTo))
            cbCondition.Items.Add(Condition.GetCondition(.ImportTextFileSettingUI_ConditionIsNotEqualTo, ConditionType.IsNotEqualTo))
            cbCondition.Items.Add(Condition.GetCondition(.ImportTextFileSettingUI_ConditionContain, ConditionType.Contain))
            cbCondition.Items.Add(Condition.GetCondition(.ImportTextFileSettingUI_ConditionDoesNotContain, ConditionType.DoesNotContain))
            cbCondition.Items.Add(Condition.GetCondition(.ImportTextFileSettingUI_ConditionStartsWith, ConditionType.StartsWith))
            cbCondition.Items.Add(Condition.GetCondition(.ImportTextFileSettingUI_ConditionEndsWith, ConditionType.EndsWith))
        End With
        cbCondition.DisplayMember = "ConditionName"
        cbCondition.ValueMember = "ConditionType"
        cbCondition.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' UpdateObject must run first so that SaveSettings persists what is on screen rather than the
    ''' last loaded values.
    ''' </summary>
    Private Sub btnUpdate_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnUpdate.Click
        UpdateObject()
        SaveSettings()
    End Sub

    Private Sub btnSaveNClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSaveNClose.Click
        UpdateObject()
        SaveSettings()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Persists the global settings, records a schedule entry for the "sqlimporthost" import, and
    ''' then publishes the settings to the running application.
    ''' </summary>
    Protected Sub SaveSettings()
        'Save settings
        Dim svc As New BsGlobalSettingsSave(_globalSettings)
        svc.Execute()

        'Save import settings
        Dim importSetting As New ImportSetting
        ' Only the hour and minute of ImportAtTime are kept, moved onto today's date with seconds
        ' set to 0. For example, 14:30:45 becomes today at 14:30:00.
        importSetting.EndTime = New DateTime(Date.Now.Year, Date.Now.Month, Date.Now.Day, _globalSettings.ImportHostSQLSetting.ImportAtTime.Hour, _globalSettings.ImportHostSQLSetting.ImportAtTime.Minute, 0)
        Dim bsImportSettingSave As New BsImportSettingSave("sqlimporthost", importSetting)
        bsImportSettingSave.Execute()

        ManagerApplication.Singleton.SetNewGlobalSettings(Me._globalSettings)
    End Sub

    Private Sub btnImportNow_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnImportNow.Click
        StartImport()
    End Sub

    ''' <summary>
    ''' Runs an import with the current form values without saving them. It returns True only when
    ''' the user confirms the import; the click handler ignores the result.
    ''' </summary>
    Private Function StartImport() As Boolean
        UpdateObject()
        Try
            ' The Finally block restores the cursor on every early Return and on exceptions.
            Me.Cursor = Cursors.WaitCursor

            Dim mergedHosts As Host.List
            Dim hosts As Host.List = ImportSqlManager.GetHostList(_importHostSqlSetting)
            ' A Nothing list ends the import without a message; an empty list tells the user that
            ' no hosts were found.
            If hosts Is Nothing Then Return False
            If hosts.Count = 0 Then
                ShowNoResult()
                Return False
            End If

            ' Filtering happens before merging and before the count shown to the user. The
            ' unfiltered list is still used later for the sync of deleted hosts.
            Dim filteredHosts As Host.List = ImportHostListManager.GetFilterList(_importHostSqlSetting.FilterList, hosts)

            Dim internalList As Host.List = Me.ReadInternalHostList()
            Dim importHostManager As New ImportHostSqlManager(False, Me._globalSettings)

            mergedHosts = New Host.List
            ' The merge matches on external ID when that column is mapped, and otherwise on name.
            ' For example, ExternalIdColumnNo 2 selects MergeHostListID.
            If Me._globalSettings.ImportHostSQLSetting.ExternalIdColumnNo > 0 Then
                mergedHosts = importHostManager.MergeHostListID(filteredHosts, internalList)
            Else
                mergedHosts = importHostManager.MergeHostListName(filteredHosts, internalList)
            End If

            If Me.AskImport(filteredHosts.Count) Then
                If mergedHosts IsNot Nothing Then
                    Dim svc7 As New BsHostSqlImportMappedFieldSave(mergedHosts, _importHostSqlSetting)
                    svc7.Execute()
                End If

                If hosts IsNot Nothing Then
                    ' The internal list is read again because the save above may have changed it,
                    ' and the sync of deleted hosts compares against the current state.
                    internalList = Me.ReadInternalHostList()
                    ImportHostSqlManager.SqlSyncWithDeletedHost(Me._globalSettings, Me._importHostSqlSetting, hosts, internalList)
                End If
                Return True
            End If

            Return False
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Function

    ''' <summary>
    ''' Fetches the application's own host list through BsHostGetList, run inside a new
    ''' ServiceSession data context, and returns its Result.
    ''' </summary>
    Private Function ReadInternalHostList() As Host.List
        Dim options As New IHostServices.GetListOptions
        options.HostStatus = String.Empty
        Dim svc As New BsHostGetList(options)
        Dim sess As New ServiceSession
        sess.ExecuteDataContextService(svc)
        Return svc.Result
    End Function

    ''' <summary>
    ''' Asks the user to confirm importing count hosts and returns True for Yes.
    ''' </summary>
    Private Function AskImport(ByVal count As Integer) As Boolean
        With ManagerApplication.Singleton.Resources.Strings
            Dim msg As String
            Dim title As String = .ImportHostListUI_TextConfirmImport
            msg = (ManagerApplication.Singleton.Resources.Strings.ImportHostListUI_DomainContainsNbrUsers)
            ' The host count is placed into the localized message by ApplyMacros; the confirmation
            ' text is then appended after two spaces.
            msg = .ApplyMacros(msg, count.ToString)
            msg = msg & Space(2) & (ManagerApplication.Singleton.Resources.Strings.ImportHostListUI_textImportUsersConfirm)
            Return (ManagerApplication.Singleton.Resources.ShowQuestionYesNo(msg, title))
        End With
    End Function
    ''' <summary>
    ''' Tells the user that the source returned no hosts.
    ''' </summary>
    Private Sub ShowNoResult()
        Dim msg As String = (ManagerApplication.Singleton.Resources.Strings.ImportHostListUI_textDomainContainsNoUsers)
        ManagerApplication.Singleton.Resources.ShowMessage(msg, ManagerApplication.Singleton.Resources.Strings.ImportHostListUI_testNoUsersFound)
    End Sub

    ''' <summary>
    ''' Closes without calling UpdateObject or SaveSettings, so unsaved edits are discarded.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        Close()
    End Sub

#End Region

End Class
