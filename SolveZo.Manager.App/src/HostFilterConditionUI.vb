' Runs a dialog for editing a list of host filter conditions and previewing which hosts the list
' would match. The constructor copies each incoming condition into a private working list. The
' Load handler fills the operand, field and condition combo boxes, then shows that list in the
' grid. Add and Delete change the working list and then call SetFilterList, which rebinds the grid
' and decides whether the operand picker is visible. After the dialog closes, the caller reads
' HostFilterList, and View Users tests every host against the working list as it stands at that
' moment.
Option Strict On
Option Explicit On

Imports System.Reflection
Imports SolveZo.Common
Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessObjects.Host
Imports SolveZo.BusinessServices
Imports Alnovik.ApplicationFramework

Public Class HostFilterConditionUI
    ''' <summary>
    ''' Working list edited by this dialog and returned through HostFilterList. It holds new
    ''' FilterCondition objects, not the caller's instances.
    ''' </summary>
    Dim _hostFilterList As New List(Of FilterCondition)
    ''' <summary>
    ''' Chooses the info text in Localize. It is compared by exact, case-sensitive string match.
    ''' </summary>
    Dim _hostfiltermode As String = String.Empty
    Public Sub New(ByVal hostFilterList As List(Of FilterCondition), Optional ByVal hostfiltermode As String = "kiosk")
        InitializeComponent()
        ' Only OperandType, FieldType, ConditionType and Value are carried over, so edits in the
        ' dialog never change the objects the caller passed in.
        For Each fld As FilterCondition In hostFilterList
            Dim objFld As New FilterCondition
            objFld.OperandType = fld.OperandType
            objFld.FieldType = fld.FieldType
            objFld.ConditionType = fld.ConditionType
            objFld.Value = fld.Value
            _hostFilterList.Add(objFld)
        Next
        _hostfiltermode = hostfiltermode
    End Sub
    Private Sub HostFilterConditionUI_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Localize UI based on selected language
        Localize()

        ' Fill the host field list
        FillOperand()
        ' FillFields sets SelectedIndex to 0, which fires cbFieldName_SelectedIndexChanged and
        ' clears cbCondition. FillCondition must therefore run after it to leave the condition
        ' list filled when the form opens.
        FillFields()

        ' Create condition list
        FillCondition()

        ' Fill the data to filter condition list
        SetFilterList()
    End Sub

    Public Sub Localize()
        Dim strings As ManagerStringTable = ManagerApplication.Singleton.Resources.Strings
        ' An unrecognised mode falls through to the same kiosk text as the default.
        If _hostfiltermode = "kiosk" Then
            Me.lblInfoText.Text = strings.HostFilterConditionUI_lblInfoText
        ElseIf _hostfiltermode = "signin/prebook" Then
            Me.lblInfoText.Text = strings.HostFilterConditionUI_lblSigninPrebookInfoText
        ElseIf _hostfiltermode = "relay" Then
            Me.lblInfoText.Text = strings.HostFilterConditionUI_lblRelayInfoText
        ElseIf _hostfiltermode = "websignin" Then
            Me.lblInfoText.Text = strings.HostFilterConditionUI_lblWebSigninInfoText
        ElseIf _hostfiltermode = "webprebook" Then
            Me.lblInfoText.Text = strings.HostFilterConditionUI_lblWebPrebookInfoText
        Else
            Me.lblInfoText.Text = strings.HostFilterConditionUI_lblInfoText
        End If

        ' Labels and grid column headers share the same strings, so the entry row and the list
        ' always read alike.
        lblOperand.Text = strings.ImportTextFileSettingUI_lblOperand
        ColOperand.HeaderText = strings.ImportTextFileSettingUI_lblOperand

        lblFieldName.Text = strings.ImportTextFileSettingUI_lblFieldName
        ColFiledName.HeaderText = strings.ImportTextFileSettingUI_lblFieldName

        lblCondition.Text = strings.ImportTextFileSettingUI_lblCondition
        ColCondition.HeaderText = strings.ImportTextFileSettingUI_lblCondition

        lblValue.Text = strings.ImportTextFileSettingUI_lblValue
        ColValue.HeaderText = strings.ImportTextFileSettingUI_lblValue

        btnOK.Text = strings.ButtonOK
        btnCancel.Text = strings.ButtonCancel

    End Sub

    Private Sub FillOperand()
        cbOperand.Items.Clear()
        Dim strings As ManagerStringTable = ManagerApplication.Singleton.Resources.Strings

        ' Operand items are added first and second here. When the picker is visible, index 0 (AND)
        ' is the default for each new condition.
        cbOperand.Items.Add(Operand.GetOperand(strings.ImportTextFileSettingUI_OperandAND, OperandType.And))
        cbOperand.Items.Add(Operand.GetOperand(strings.ImportTextFileSettingUI_OperandOR, OperandType.Or))

        cbOperand.DisplayMember = "OperandName"
        cbOperand.ValueMember = "OperandType"
        cbOperand.SelectedIndex = 0
    End Sub

    Private Sub FillFields()
        cbFieldName.Items.Clear()
        Dim strings As ManagerStringTable = ManagerApplication.Singleton.Resources.Strings

        ' The NONE entry sits at index 0. btnAddEnableDisable and cbFieldName_SelectedIndexChanged
        ' treat index 0 as "no field chosen".
        cbFieldName.Items.Insert(0, Field.GetField(strings.ImportTextFileSettingUI_FieldNONE, FieldType.NONE))
        cbFieldName.Items.Add(Field.GetField(strings.ImportTextFileSettingUI_FieldFullName, FieldType.FullName))
        cbFieldName.Items.Add(Field.GetField(strings.ImportTextFileSettingUI_FieldEmail, FieldType.Email))
        cbFieldName.Items.Add(Field.GetField(strings.ImportTextFileSettingUI_FieldPhone, FieldType.Phone))
        cbFieldName.Items.Add(Field.GetField(strings.ImportTextFileSettingUI_FieldCellPhone, FieldType.CellPhone))
        cbFieldName.Items.Add(Field.GetField(strings.ImportTextFileSettingUI_FieldDepartment, FieldType.Department))
        cbFieldName.Items.Add(Field.GetField(strings.ImportTextFileSettingUI_FieldLocation, FieldType.Location))
        cbFieldName.Items.Add(Field.GetField(strings.ImportTextFileSettingUI_FieldCompany, FieldType.Company))

        ' These labels come from the host edit form, so the trailing colon is stripped. For
        ' example, a label "City:" is listed as "City".
        cbFieldName.Items.Add(Field.GetField(strings.EditHostUI_lblIDNumber.Replace(":", ""), FieldType.IDNumber))
        cbFieldName.Items.Add(Field.GetField(strings.EditHostUI_lblRFIDCode.Replace(":", ""), FieldType.RFIDCode))
        cbFieldName.Items.Add(Field.GetField(strings.EditHostUI_lblAddress.Replace(":", ""), FieldType.Address))
        cbFieldName.Items.Add(Field.GetField(strings.EditHostUI_lblPostcode.Replace(":", ""), FieldType.Postcode))
        cbFieldName.Items.Add(Field.GetField(strings.EditHostUI_lblCity.Replace(":", ""), FieldType.City))
        cbFieldName.Items.Add(Field.GetField(strings.EditHostUI_lblUserID.Replace(":", ""), FieldType.UserID))
        cbFieldName.Items.Add(Field.GetField(strings.EditHostUI_lblCountry.Replace(":", ""), FieldType.Country))
        cbFieldName.Items.Add(Field.GetField(strings.EditHostUI_lblBankDetails.Replace(":", ""), FieldType.BankDetails))
        cbFieldName.Items.Add(Field.GetField(strings.EditHostUI_lblTaxCode.Replace(":", ""), FieldType.TaxCode))
        cbFieldName.Items.Add(Field.GetField(strings.EditHostUI_lblNINO.Replace(":", ""), FieldType.NINO))
        cbFieldName.Items.Add(Field.GetField(strings.EditHostUI_lblCriminalConvictions.Replace(":", ""), FieldType.CriminalConvictions))
        cbFieldName.Items.Add(Field.GetField(strings.EditHostUI_lblPreviousEmployment.Replace(":", ""), FieldType.PreviousEmployment))
        cbFieldName.Items.Add(Field.GetField(strings.EditHostUI_lblReference.Replace(":", ""), FieldType.Reference))
        cbFieldName.Items.Add(Field.GetField(strings.EditHostUI_lblComment.Replace(":", ""), FieldType.Comment))

        cbFieldName.DisplayMember = "FieldName"
        cbFieldName.ValueMember = "FieldType"
        cbFieldName.SelectedIndex = 0
    End Sub

    Private Sub FillCondition()
        cbCondition.Items.Clear()
        Dim strings As ManagerStringTable = ManagerApplication.Singleton.Resources.Strings
        cbCondition.Items.Add(Condition.GetCondition(strings.ImportTextFileSettingUI_ConditionIsEmpty, ConditionType.IsEmpty))
        cbCondition.Items.Add(Condition.GetCondition(strings.ImportTextFileSettingUI_ConditionIsNotEmpty, ConditionType.IsNotEmpty))
        cbCondition.Items.Add(Condition.GetCondition(strings.ImportTextFileSettingUI_ConditionIsEqualTo, ConditionType.IsEqualTo))
        cbCondition.Items.Add(Condition.GetCondition(strings.ImportTextFileSettingUI_ConditionIsNotEqualTo, ConditionType.IsNotEqualTo))
        cbCondition.Items.Add(Condition.GetCondition(strings.ImportTextFileSettingUI_ConditionContain, ConditionType.Contain))
        cbCondition.Items.Add(Condition.GetCondition(strings.ImportTextFileSettingUI_ConditionDoesNotContain, ConditionType.DoesNotContain))
        cbCondition.Items.Add(Condition.GetCondition(strings.ImportTextFileSettingUI_ConditionStartsWith, ConditionType.StartsWith))
        ' The item is shown as "ends with" but is stored as ConditionType.EndsWidth, and that is
        ' the value saved in each FilterCondition.
        cbCondition.Items.Add(Condition.GetCondition(strings.ImportTextFileSettingUI_ConditionEndsWith, ConditionType.EndsWidth))
        cbCondition.DisplayMember = "ConditionName"
        cbCondition.ValueMember = "ConditionType"
        cbCondition.SelectedIndex = 0
    End Sub

    Private Sub cbFieldName_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cbFieldName.SelectedIndexChanged
        ' Choosing NONE empties the condition list, which leaves cbCondition.SelectedIndex at -1
        ' and disables Add until a real field is picked.
        If cbFieldName.SelectedIndex > 0 Then
            FillCondition()
        Else
            cbCondition.Items.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Runs on every change to any input, so Add is enabled only while the current entry would make
    ''' a complete condition.
    ''' </summary>
    Private Sub btnAddEnableDisable() Handles cbFieldName.SelectedIndexChanged, cbOperand.SelectedIndexChanged, cbCondition.SelectedIndexChanged, txtValue.TextChanged
        'when condition is isempty or isnotempty, value cannot be specified, so ignore check of this value
        If Not cbCondition.SelectedItem Is Nothing AndAlso (DirectCast(cbCondition.SelectedItem, Condition).ConditionType = ConditionType.IsEmpty OrElse DirectCast(cbCondition.SelectedItem, Condition).ConditionType = ConditionType.IsNotEmpty) Then
            ' The value box is ignored for IsEmpty and IsNotEmpty. For example, field Email with
            ' condition IsEmpty and a blank box enables Add.
            btnAdd.Enabled = cbOperand.SelectedIndex > -1 AndAlso cbFieldName.SelectedIndex > 0 AndAlso cbCondition.SelectedIndex > -1
        Else
            ' Every other condition needs non-blank text after trimming. For example, Contain with
            ' the text "  " keeps Add disabled.
            btnAdd.Enabled = cbOperand.SelectedIndex > -1 AndAlso cbFieldName.SelectedIndex > 0 AndAlso cbCondition.SelectedIndex > -1 AndAlso txtValue.Text.Trim <> String.Empty
        End If
    End Sub

    Private Sub btnAdd_Click(sender As System.Object, e As System.EventArgs) Handles btnAdd.Click
        Dim filterCondition As New FilterCondition
        ' The operand picker is hidden while the list is empty, so the first condition added is
        ' always stored as And. The grid then shows its operand cell blank.
        If cbOperand.Visible Then
            filterCondition.OperandType = DirectCast(cbOperand.SelectedItem, Operand).OperandType
        Else
            filterCondition.OperandType = OperandType.And
        End If
        filterCondition.FieldType = DirectCast(cbFieldName.SelectedItem, Field).FieldType
        filterCondition.ConditionType = DirectCast(cbCondition.SelectedItem, Condition).ConditionType
        ' The text is stored untrimmed, and it is stored even for IsEmpty and IsNotEmpty when the
        ' box is not blank.
        filterCondition.Value = txtValue.Text
        _hostFilterList.Add(filterCondition)

        ' Resetting to NONE clears the condition list and disables Add, so the same entry can't be
        ' added twice by a second click.
        cbFieldName.SelectedIndex = 0
        txtValue.Text = String.Empty

        SetFilterList()
    End Sub

    Private Sub tsbDelete_Click(sender As System.Object, e As System.EventArgs) Handles tsbDelete.Click
        ' The grid is bound to a copy of the list that holds the same instances, so each selected
        ' row's item is one of the objects in _hostFilterList. The grid is not rebound until
        ' SetFilterList runs, so removing items during this loop does not change SelectedRows.
        For Each row As DataGridViewRow In dgvFilterCondition.SelectedRows
            _hostFilterList.Remove(DirectCast(row.DataBoundItem, FilterCondition))
        Next
        SetFilterList()
    End Sub

    Private Sub SetFilterList()
        ' A fresh list is bound on each call so the grid gets a new DataSource and rebuilds its
        ' rows from the current working list.
        Dim cfList As New List(Of FilterCondition)
        cfList.AddRange(_hostFilterList)
        ' Only the columns set up in the designer are used. The text columns below are filled by
        ' hand because the bound items carry enum values.
        dgvFilterCondition.AutoGenerateColumns = False
        dgvFilterCondition.DataSource = cfList
        pnlFilterList.Visible = _hostFilterList.Count > 0
        lblOperand.Visible = _hostFilterList.Count > 0
        ' This visibility also decides, in btnAdd_Click, whether the chosen operand or a forced
        ' And is stored.
        cbOperand.Visible = _hostFilterList.Count > 0

        For Each row As DataGridViewRow In dgvFilterCondition.Rows
            Dim fc As FilterCondition = DirectCast(row.DataBoundItem, FilterCondition)
            Dim strings As ManagerStringTable = ManagerApplication.Singleton.Resources.Strings
            ' The first condition's operand joins it to nothing, so its cell is left blank even
            ' though its OperandType is kept.
            If row.Index = 0 Then
                'hide AND text in the first row
                row.Cells(ColOperand.Name).Value = ""
            Else
                row.Cells(ColOperand.Name).Value = ManagerCommon.GetOperandText(fc.OperandType)
            End If

            row.Cells(ColFiledName.Name).Value = ManagerCommon.GetFieldText(fc.FieldType)

            row.Cells(ColCondition.Name).Value = ManagerCommon.GetConditionText(fc.ConditionType)
        Next
        dgvFilterCondition.EndEdit()
        dgvFilterCondition.RefreshEdit()
    End Sub

    ''' <summary>
    ''' Returns the working list itself, not a copy. Callers read it after the dialog returns OK to
    ''' get the edited conditions.
    ''' </summary>
    Public ReadOnly Property HostFilterList() As List(Of FilterCondition)
        Get
            Return _hostFilterList
        End Get
    End Property

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Setting DialogResult is what tells the caller that the list should be used. Cancel only
        ' closes the dialog and leaves the caller's own objects unchanged.
        DialogResult = System.Windows.Forms.DialogResult.OK
        Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Close()
    End Sub

    Private Sub btnViewUsers_Click(sender As System.Object, e As System.EventArgs) Handles btnViewUsers.Click
        Dim hosts As New Host.List
        Dim filteredhosts As New Host.List
        ' The Finally block ends the timed operation and restores the cursor even if loading hosts
        ' throws. The exception still propagates, so no preview window is shown in that case.
        Try
            Me.Cursor = Cursors.WaitCursor
            ManagerApplication.Singleton.BeginTimelyOperation(True)
            hosts = ManagerApplication.Singleton.Lists.GetHostList(True, Nothing)

            For Each h As Host In hosts
                ' Hosts are tested against the dialog's current, unsaved list, so the preview
                ' reflects edits made before OK is pressed.
                If HostFilterManager.IsFilterHost(h, _hostFilterList) Then filteredhosts.Add(h)
            Next

        Finally
            ManagerApplication.Singleton.EndTimelyOperation()
            Me.Cursor = Cursors.Default
        End Try

        Dim ui As New ViewUsersUI()
        With ManagerApplication.Singleton.Resources.Strings
            ui.Text = ManagerApplication.Singleton.Resources.Strings.ImportTextFileSettingUI_tpViewHosts
            ui.InfoHeaderText = ManagerApplication.Singleton.Resources.Strings.ViewUserUI_hdrTop_ShowFilterHostToThisKiosk
        End With

        ' Only hosts that passed HostFilterManager.IsFilterHost are shown. An empty result still
        ' opens the window.
        ui.ShowMe(filteredhosts)
    End Sub

End Class
