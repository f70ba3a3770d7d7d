' A Windows Forms dialog that edits one user-defined list value: its text, survey, badge, WiFi and
' default flags, chosen badge, visitor location, door relay, visitor access group, host filter
' conditions, the visibility of the other user-defined fields, and the locations where it is
' allowed. The caller builds it with the field ID and a mode string, assigns UserDefinedListValue,
' and calls the Load* and Enable* methods and then the Set* methods before showing it. The Set*
' methods only pick among items the Load* methods already put in the combo boxes. Load fills the
' filter combos, builds the visibility controls and shows the existing filter list, all of which
' read the assigned value. Filter conditions are added to or removed from the value as the user
' clicks, while everything else is copied into it only in btnOk_Click.
Imports SolveZo.Common

Public Class AddUserDefinedListValueUI
    ''' <summary>
    ''' The value under edit, held by reference, so filter-condition adds and deletes and the writes
    ''' in btnOk_Click all change the object the caller assigned. Filter changes take effect at
    ''' once, whatever button later closes the dialog.
    ''' </summary>
    Private _userDefinedListValue As SolveZo.BusinessObjects.UserDefinedListValue
    ''' <summary>
    ''' ID of the field that owns this value; InitUserDefinedFields compares it case-insensitively
    ''' to leave that field out of the visibility list.
    ''' </summary>
    Private _udfID As String = String.Empty
    ''' <summary>
    ''' Placeholder badge that LoadBadges gives the sentinel ID and puts first in cmbBadge;
    ''' SetBadgeDefault selects this same instance when it is given that ID.
    ''' </summary>
    Private _localDefaultBadge As New SolveZo.BusinessObjects.Badge
    ''' <summary>
    ''' Only the exact string "add" changes behaviour, in the location seeding done by the
    ''' allowed-location button and by btnOk_Click.
    ''' </summary>
    Private _udfMode As String = String.Empty
    ''' <summary>
    ''' Becomes True once the allowed-location dialog has been opened, in any mode, so btnOk_Click
    ''' doesn't seed every location a second time.
    ''' </summary>
    Private _udfLocationset As Boolean = False
    ''' <summary>
    ''' Replaced wholesale by LoadLocation with the application's current locations.
    ''' </summary>
    Private _locationList As New List(Of SolveZo.BusinessObjects.Location)

    ''' <summary>
    ''' The edited value is not passed here; it must be set through UserDefinedListValue before Load
    ''' runs, because Load reads it.
    ''' </summary>
    Public Sub New(ByVal udfID As String, ByVal udfMode As String)
        InitializeComponent()
        _udfID = udfID
        _udfMode = udfMode
    End Sub

    ''' <summary>
    ''' Order matters: FillFields sets the field index to 0 ("none"), which raises
    ''' cbFieldName_SelectedIndexChanged and empties cbCondition, so FillCondition must run
    ''' afterwards to refill it.
    ''' </summary>
    Private Sub AddUserDefinedListValueUI_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LocalizePage()
        FillOperand()
        FillFields()
        FillCondition()
        InitUserDefinedFields()
        SetFilterList()
    End Sub


    ''' <summary>
    ''' Besides setting texts, this wires btnOk and btnCancel to close the dialog with OK or Cancel.
    ''' It also moves cmbLocation and cmbRelayName 5 px right of their checkboxes, measured after
    ''' those checkboxes get their localized text.
    ''' </summary>
    Public Sub LocalizePage()
        Dim oStr As ManagerStringTable = ManagerApplication.Singleton.Resources.Strings
        Me.Text = Alnovik.ApplicationFramework.CommonApplication.Singleton.ApplicationShortName
        Me.lblInfoTextHeader.Text = oStr.UserDefinedFieldSettingsUI_AddDilogHeaderInfo
        Me.lblInfoText.Text = oStr.UserDefinedFieldSettingsUI_AddDilogHeader
        Me.chkEnableSurvey.Text = oStr.UserDefinedFieldSettingsUI_EnableSurvey
        Me.chkPrintBadge.Text = oStr.UserDefinedFieldSettingsUI_PrintBadge
        Me.chkPrintWifiBadge.Text = oStr.UserDefinedFieldSettingsUI_PrintWIFIBadge
        Me.chkDefaultValueInListbox.Text = oStr.UserDefinedFieldSettingsUI_DefaultValueInListBox
        Me.lblOperand.Text = oStr.ImportTextFileSettingUI_lblOperand
        Me.ColOperand.HeaderText = oStr.ImportTextFileSettingUI_lblOperand
        Me.lblFieldName.Text = oStr.ImportTextFileSettingUI_lblFieldName
        Me.ColFiledName.HeaderText = oStr.ImportTextFileSettingUI_lblFieldName
        Me.lblCondition.Text = oStr.ImportTextFileSettingUI_lblCondition
        Me.ColCondition.HeaderText = oStr.ImportTextFileSettingUI_lblCondition
        Me.lblValue.Text = oStr.ImportTextFileSettingUI_lblValue
        Me.ColValue.HeaderText = oStr.ImportTextFileSettingUI_lblValue
        Me.lblFilterInfo.Text = oStr.ImportTextFileSettingUI_lblFilterInfo
        Me.lblShowHideControlInfo.Text = oStr.ImportTextFileSettingUI_lblShowHideControlInfo
        Me.lblControlNameHeader.Text = oStr.ImportTextFileSettingUI_lblControlNameHeader
        Me.lblShowAfterThisSelectionHeader.Text = oStr.ImportTextFileSettingUI_lblShowAfterThisSelectionHeader
        Me.btnCancel.Visible = True
        Me.btnOk.Visible = True
        Me.btnOk.Text = oStr.ButtonOK
        Me.btnOk.DialogResult = DialogResult.OK
        Me.btnCancel.Text = oStr.ButtonCancel
        Me.btnCancel.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.AcceptButton = Me.btnOk
        Me.lblAccessgroupVisitor.Text = oStr.HostMessagingSettingsUI_lblAccessGroupVisitor
        Me.chkSetVisitortToLocation.Text = oStr.UserDefinedFieldSettingsUI_chkSetVisitorToLocation
        Me.chkDoorRelaySignal.Text = oStr.UserDefinedFieldSettingsUI_chkDoorRelaySignal
        ' Placed after the checkbox texts are set so the offset uses their current right edges.
        Me.cmbLocation.Left = Me.chkSetVisitortToLocation.Right + 5
        Me.cmbRelayName.Left = Me.chkDoorRelaySignal.Right + 5
        Me.imgLOGO.Localize()
        oStr = Nothing
    End Sub

    ''' <summary>
    ''' Items are Operand objects bound through DisplayMember and ValueMember, and index 0 (AND) is
    ''' the default choice.
    ''' </summary>
    Private Sub FillOperand()
        Me.cbOperand.Items.Clear()
        Dim oStr As ManagerStringTable = ManagerApplication.Singleton.Resources.Strings
        Me.cbOperand.Items.Add(SolveZo.BusinessObjects.Operand.GetOperand(oStr.ImportTextFileSettingUI_OperandAND, SolveZo.BusinessObjects.OperandType.AND_TYPE))
        Me.cbOperand.Items.Add(SolveZo.BusinessObjects.Operand.GetOperand(oStr.ImportTextFileSettingUI_OperandOR, SolveZo.BusinessObjects.OperandType.OR_TYPE))
        oStr = Nothing
        Me.cbOperand.DisplayMember = "OperandName"
        Me.cbOperand.ValueMember = "OperandType"
        Me.cbOperand.SelectedIndex = 0
    End Sub

    Private Sub FillFields()
        Me.cbFieldName.Items.Clear()
        Dim oStr As ManagerStringTable = ManagerApplication.Singleton.Resources.Strings
        ' Inserted at index 0 as the "no field" entry. The handlers treat index 0 as nothing
        ' chosen: the conditions are cleared and btnAdd stays disabled.
        Me.cbFieldName.Items.Insert(0, SolveZo.BusinessObjects.Field.GetField(oStr.ImportTextFileSettingUI_FieldNONE, SolveZo.BusinessObjects.FieldType.NONE_TYPE))
        Me.cbFieldName.Items.Add(SolveZo.BusinessObjects.Field.GetField(oStr.ImportTextFileSettingUI_FieldFullName, SolveZo.BusinessObjects.FieldType.FULL_NAME_TYPE))
        Me.cbFieldName.Items.Add(SolveZo.BusinessObjects.Field.GetField(oStr.ImportTextFileSettingUI_FieldEmail, SolveZo.BusinessObjects.FieldType.EMAIL_TYPE))
        Me.cbFieldName.Items.Add(SolveZo.BusinessObjects.Field.GetField(oStr.ImportTextFileSettingUI_FieldPhone, SolveZo.BusinessObjects.FieldType.PHONE_TYPE))
        Me.cbFieldName.Items.Add(SolveZo.BusinessObjects.Field.GetField(oStr.ImportTextFileSettingUI_FieldCellPhone, SolveZo.BusinessObjects.FieldType.CELL_PHONE_TYPE))
        Me.cbFieldName.Items.Add(SolveZo.BusinessObjects.Field.GetField(oStr.ImportTextFileSettingUI_FieldDepartment, SolveZo.BusinessObjects.FieldType.DEPARTMENT_TYPE))
        Me.cbFieldName.Items.Add(SolveZo.BusinessObjects.Field.GetField(oStr.ImportTextFileSettingUI_FieldLocation, SolveZo.BusinessObjects.FieldType.LOCATION_TYPE))
        Me.cbFieldName.Items.Add(SolveZo.BusinessObjects.Field.GetField(oStr.ImportTextFileSettingUI_FieldCompany, SolveZo.BusinessObjects.FieldType.COMPANY_TYPE))
        ' Host-editor labels are reused with their colons stripped, e.g. a label "City:" becomes
        ' the entry "City".
        Me.cbFieldName.Items.Add(SolveZo.BusinessObjects.Field.GetField(oStr.EditHostUI_lblIDNumber.Replace(":", ""), SolveZo.BusinessObjects.FieldType.ID_NUMBER_TYPE))
        Me.cbFieldName.Items.Add(SolveZo.BusinessObjects.Field.GetField(oStr.EditHostUI_lblRFIDCode.Replace(":", ""), SolveZo.BusinessObjects.FieldType.RFID_CODE_TYPE))
        Me.cbFieldName.Items.Add(SolveZo.BusinessObjects.Field.GetField(oStr.EditHostUI_lblAddress.Replace(":", ""), SolveZo.BusinessObjects.FieldType.ADDRESS_TYPE))
        Me.cbFieldName.Items.Add(SolveZo.BusinessObjects.Field.GetField(oStr.EditHostUI_lblPostcode.Replace(":", ""), SolveZo.BusinessObjects.FieldType.POSTCODE_TYPE))
        Me.cbFieldName.Items.Add(SolveZo.BusinessObjects.Field.GetField(oStr.EditHostUI_lblCity.Replace(":", ""), SolveZo.BusinessObjects.FieldType.CITY_TYPE))
        Me.cbFieldName.Items.Add(SolveZo.BusinessObjects.Field.GetField(oStr.EditHostUI_lblUserID.Replace(":", ""), SolveZo.BusinessObjects.FieldType.USER_ID_TYPE))
        Me.cbFieldName.Items.Add(SolveZo.BusinessObjects.Field.GetField(oStr.EditHostUI_lblCountry.Replace(":", ""), SolveZo.BusinessObjects.FieldType.COUNTRY_TYPE))
        Me.cbFieldName.Items.Add(SolveZo.BusinessObjects.Field.GetField(oStr.EditHostUI_lblBankDetails.Replace(":", ""), SolveZo.BusinessObjects.FieldType.BANK_DETAILS_TYPE))
        Me.cbFieldName.Items.Add(SolveZo.BusinessObjects.Field.GetField(oStr.EditHostUI_lblTaxCode.Replace(":", ""), SolveZo.BusinessObjects.FieldType.TAX_CODE_TYPE))
        Me.cbFieldName.Items.Add(SolveZo.BusinessObjects.Field.GetField(oStr.EditHostUI_lblNINO.Replace(":", ""), SolveZo.BusinessObjects.FieldType.NINO_TYPE))
        Me.cbFieldName.Items.Add(SolveZo.BusinessObjects.Field.GetField(oStr.EditHostUI_lblCriminalConvictions.Replace(":", ""), SolveZo.BusinessObjects.FieldType.CRIMINAL_CONVICTION_TYPE))
        Me.cbFieldName.Items.Add(SolveZo.BusinessObjects.Field.GetField(oStr.EditHostUI_lblPreviousEmployment.Replace(":", ""), SolveZo.BusinessObjects.FieldType.PREVIOUS_EMPLOYMENT_TYPE))
        Me.cbFieldName.Items.Add(SolveZo.BusinessObjects.Field.GetField(oStr.EditHostUI_lblReference.Replace(":", ""), SolveZo.BusinessObjects.FieldType.REFERENCE_TYPE))
        Me.cbFieldName.Items.Add(SolveZo.BusinessObjects.Field.GetField(oStr.EditHostUI_lblComment.Replace(":", ""), SolveZo.BusinessObjects.FieldType.COMMENTS_TYPE))
        oStr = Nothing
        Me.cbFieldName.DisplayMember = "FieldName"
        Me.cbFieldName.ValueMember = "FieldType"
        Me.cbFieldName.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Clears and refills the list and selects index 0 (is empty), so after a field is picked,
    ''' btnAdd is enabled without a value.
    ''' </summary>
    Private Sub FillCondition()
        Me.cbCondition.Items.Clear()
        Dim oStr As ManagerStringTable = ManagerApplication.Singleton.Resources.Strings
        Me.cbCondition.Items.Add(SolveZo.BusinessObjects.Condition.GetCondition(oStr.ImportTextFileSettingUI_ConditionIsEmpty, SolveZo.BusinessObjects.ConditionType.IS_EMPTY_TYPE))
        Me.cbCondition.Items.Add(SolveZo.BusinessObjects.Condition.GetCondition(oStr.ImportTextFileSettingUI_ConditionIsNotEmpty, SolveZo.BusinessObjects.ConditionType.IS_NOT_EMPTY_TYPE))
        Me.cbCondition.Items.Add(SolveZo.BusinessObjects.Condition.GetCondition(oStr.ImportTextFileSettingUI_ConditionIsEqualTo, SolveZo.BusinessObjects.ConditionType.IS_EQUAL_TO_TYPE))
        Me.cbCondition.Items.Add(SolveZo.BusinessObjects.Condition.GetCondition(oStr.ImportTextFileSettingUI_ConditionIsNotEqualTo, SolveZo.BusinessObjects.ConditionType.IS_NOT_EQUAL_TO_TYPE))
        Me.cbCondition.Items.Add(SolveZo.BusinessObjects.Condition.GetCondition(oStr.ImportTextFileSettingUI_ConditionContain, SolveZo.BusinessObjects.ConditionType.CONTAINS_TYPE))
        Me.cbCondition.Items.Add(SolveZo.BusinessObjects.Condition.GetCondition(oStr.ImportTextFileSettingUI_ConditionDoesNotContain, SolveZo.BusinessObjects.ConditionType.NOT_CONTAINS_TYPE))
        Me.cbCondition.Items.Add(SolveZo.BusinessObjects.Condition.GetCondition(oStr.ImportTextFileSettingUI_ConditionStartsWith, SolveZo.BusinessObjects.ConditionType.STARTS_WITH_TYPE))
        Me.cbCondition.Items.Add(SolveZo.BusinessObjects.Condition.GetCondition(oStr.ImportTextFileSettingUI_ConditionEndsWith, SolveZo.BusinessObjects.ConditionType.ENDS_WITH_TYPE))
        oStr = Nothing
        Me.cbCondition.DisplayMember = "ConditionName"
        Me.cbCondition.ValueMember = "ConditionType"
        Me.cbCondition.SelectedIndex = 0
    End Sub


    ''' <summary>
    ''' Picking a real field refills the conditions and resets the choice to "is empty". Going back
    ''' to "none" leaves cbCondition empty, with SelectedIndex -1.
    ''' </summary>
    Private Sub cbFieldName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbFieldName.SelectedIndexChanged
        If Me.cbFieldName.SelectedIndex > 0 Then
            FillCondition()
        Else
            Me.cbCondition.Items.Clear()
        End If
    End Sub


    Public Property UserDefinedListValue() As SolveZo.BusinessObjects.UserDefinedListValue
        Get
            Return Me._userDefinedListValue
        End Get
        Set(ByVal value As SolveZo.BusinessObjects.UserDefinedListValue)
            Me._userDefinedListValue = value
        End Set
    End Property

    ''' <summary>
    ''' The checkbox becomes visible only through this call, and btnOk_Click writes SurveyEnable
    ''' only while it is visible. If this is never called, the value keeps its existing survey
    ''' setting.
    ''' </summary>
    Public Sub EnableSurvey(ByVal defaultValue As Boolean)
        Me.chkEnableSurvey.Visible = True
        Me.chkEnableSurvey.Checked = defaultValue
    End Sub


    Public Sub EnablePrintBadge(ByVal defaultValue As Boolean)
        Me.chkPrintBadge.Visible = True
        Me.chkPrintBadge.Checked = defaultValue
        ' The badge list follows the checkbox; after this, chkPrintBadge_CheckedChanged keeps them
        ' in step.
        Me.cmbBadge.Visible = defaultValue
    End Sub

    'with this set badge to id of default badge
    Public Sub SetBadgeDefault(ByVal printBadgeId As String)
        ' The sentinel ID selects the local placeholder. Otherwise the global badge with that ID
        ' is chosen; failing that, the first global badge marked IsDefault. If neither exists the
        ' selection is left unchanged.
        If printBadgeId = "__local_default_badge_780ea8007c1c4c94bb03969a3650d4c1" Then
            'set index to badgeid default
            Me.cmbBadge.SelectedItem = _localDefaultBadge
        Else
            'badge from global setting
            For Each badge As SolveZo.BusinessObjects.Badge In ManagerApplication.Singleton.GlobalSettings.BadgeList
                If badge.ID = printBadgeId Then
                    Me.cmbBadge.SelectedItem = badge
                    Exit Sub
                End If
            Next
            'select solvezo default
            For Each badge As SolveZo.BusinessObjects.Badge In ManagerApplication.Singleton.GlobalSettings.BadgeList
                If badge.IsDefault Then
                    Me.cmbBadge.SelectedItem = badge
                    Exit Sub
                End If
            Next

        End If
    End Sub

    'select given location 
    Public Sub SetVisitorToLocation(ByVal locationid As Long)

        'selected item when checked is true
        For Each visitorlocation As SolveZo.BusinessObjects.Location In Me.cmbLocation.Items
            ' Matching is on ID.Number, so a locationid of 0 matches the blank entry LoadLocation
            ' puts first.
            If visitorlocation.ID.Number = locationid Then
                Me.cmbLocation.SelectedItem = visitorlocation
                Exit For
            End If
        Next

        'selected item when checked is false
        If Me.cmbLocation.SelectedItem Is Nothing Then
            If Me.cmbLocation.Items.Count > 0 Then
                Me.cmbLocation.SelectedIndex = 0
            End If
        End If
    End Sub

    Public Sub SetDoorRelayIp(ByVal relayname As String)

        For Each relayip As SolveZo.BusinessObjects.SolveZoDoorOpenerWEB.RelayIp In Me.cmbRelayName.Items
            ' Relays are matched by their Relayname text only.
            If relayip.Relayname = relayname Then
                Me.cmbRelayName.SelectedItem = relayip
                Exit For
            End If
        Next

        'selected item when checked is false
        If Me.cmbRelayName.SelectedItem Is Nothing Then
            If Me.cmbRelayName.Items.Count > 0 Then
                Me.cmbRelayName.SelectedIndex = -1
            End If
        End If
    End Sub
    'select accessgroup visitor
    Public Sub SetAccessGroupVisitor(ByVal accessgroupid As Integer)

        'selected item 
        For Each accessgroup As SolveZo.BusinessObjects.AccessGroupRightsList In ManagerApplication.Singleton.GlobalSettings.RcoRCardM5SystemSetting.AccessGroupRightsList
            If accessgroup.Id = accessgroupid Then
                Me.cmbAccessGroupVisitor.SelectedItem = accessgroup
                Exit For
            End If
        Next

    End Sub

    Public Sub EnablePrintWifiBadge(ByVal defaultValue As Boolean)
        Me.chkPrintWifiBadge.Visible = True
        Me.chkPrintWifiBadge.Checked = defaultValue
    End Sub


    Public Sub EnableIsSetVisitorToLocation(ByVal defaultValue As Boolean)
        Me.chkSetVisitortToLocation.Visible = True
        Me.chkSetVisitortToLocation.Checked = defaultValue
    End Sub

    Public Sub EnableIsSetDoorRelayIp(ByVal defaultValue As Boolean)
        Me.chkDoorRelaySignal.Visible = True
        Me.chkDoorRelaySignal.Checked = defaultValue
    End Sub
    Public Sub EnableDefaultValueInListbox(ByVal defaultValue As Boolean)
        Me.chkDefaultValueInListbox.Visible = True
        Me.chkDefaultValueInListbox.Checked = defaultValue
    End Sub

    ''' <summary>
    ''' One handler for all four inputs. btnAdd needs an operand, a real field (index above 0) and a
    ''' condition, plus a non-blank value unless the condition is "is empty" or "is not empty".
    ''' Example: field City, "is equal to", value "  " trims to empty, so btnAdd stays disabled.
    ''' </summary>
    Private Sub btnAddEnableDisable() Handles cbOperand.SelectedIndexChanged, _
        cbFieldName.SelectedIndexChanged, _
        cbCondition.SelectedIndexChanged, _
        txtConValue.TextChanged
        If Not cbCondition.SelectedItem Is Nothing _
              AndAlso (CType(cbCondition.SelectedItem, SolveZo.BusinessObjects.Condition).ConditionType = SolveZo.BusinessObjects.ConditionType.IS_EMPTY_TYPE _
              OrElse CType(cbCondition.SelectedItem, SolveZo.BusinessObjects.Condition).ConditionType = SolveZo.BusinessObjects.ConditionType.IS_NOT_EMPTY_TYPE) Then
            Me.btnAdd.Enabled = cbOperand.SelectedIndex > -1 _
                AndAlso cbFieldName.SelectedIndex > 0 _
                AndAlso cbCondition.SelectedIndex > -1
        Else
            Me.btnAdd.Enabled = cbOperand.SelectedIndex > -1 _
             AndAlso cbFieldName.SelectedIndex > 0 _
             AndAlso cbCondition.SelectedIndex > -1 _
             AndAlso Me.txtConValue.Text.Trim <> String.Empty
        End If

    End Sub


    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Dim filterCondition As New SolveZo.BusinessObjects.FilterCondition
        ' The operand combo is hidden while the list is empty, so the first condition is always
        ' stored as AND; its operand is never shown, since row 0 displays a blank.
        If Me.cbOperand.Visible Then
            filterCondition.OperandType = CType(cbOperand.SelectedItem, SolveZo.BusinessObjects.Operand).OperandType
        Else
            filterCondition.OperandType = SolveZo.BusinessObjects.OperandType.AND_TYPE
        End If
        filterCondition.FieldType = CType(cbFieldName.SelectedItem, SolveZo.BusinessObjects.Field).FieldType
        filterCondition.ConditionType = CType(cbCondition.SelectedItem, SolveZo.BusinessObjects.Condition).ConditionType
        ' The value is stored untrimmed, even though the enable rule checks it trimmed.
        filterCondition.Value = txtConValue.Text
        Me._userDefinedListValue.HostFilterConditionList.Add(filterCondition)
        ' Resetting to "none" empties the conditions and, through btnAddEnableDisable, disables
        ' btnAdd until the next entry is complete.
        Me.cbFieldName.SelectedIndex = 0
        Me.txtConValue.Text = String.Empty
        SetFilterList()
    End Sub

    Private Sub tsbDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbDelete.Click
        ' The grid is bound to a copy of the list that holds the same condition objects, so each
        ' selected row's DataBoundItem can be removed from the value's own list; several selected
        ' rows are removed in one click.
        For Each row As DataGridViewRow In Me.dgvFilterCondition.SelectedRows
            Me._userDefinedListValue.HostFilterConditionList.Remove(CType(row.DataBoundItem, SolveZo.BusinessObjects.FilterCondition))
        Next
        SetFilterList()
    End Sub

    ''' <summary>
    ''' Binds a new list copy on each call, so assigning DataSource always rebinds the grid to the
    ''' current conditions.
    ''' </summary>
    Private Sub SetFilterList()
        Dim list As New List(Of SolveZo.BusinessObjects.FilterCondition)
        list.AddRange(Me._userDefinedListValue.HostFilterConditionList)
        Me.dgvFilterCondition.AutoGenerateColumns = False
        Me.dgvFilterCondition.DataSource = list
        ' The grid panel and the operand label and combo appear only once at least one condition
        ' exists, since an operand only joins a condition to an earlier one.
        Me.pnlFilterList.Visible = Me._userDefinedListValue.HostFilterConditionList.Count > 0
        Me.lblOperand.Visible = Me._userDefinedListValue.HostFilterConditionList.Count > 0
        Me.cbOperand.Visible = Me._userDefinedListValue.HostFilterConditionList.Count > 0

        For Each row As DataGridViewRow In Me.dgvFilterCondition.Rows
            Dim filterCondition As SolveZo.BusinessObjects.FilterCondition = CType(row.DataBoundItem, SolveZo.BusinessObjects.FilterCondition)
            Dim oStr As ManagerStringTable = ManagerApplication.Singleton.Resources.Strings
            ' The first row has no preceding condition, so its operand cell is blank.
            If row.Index = 0 Then
                row.Cells(ColOperand.Name).Value = ""
            Else
                row.Cells(ColOperand.Name).Value = ManagerCommon.GetOperandText(filterCondition.OperandType)
            End If
            row.Cells(ColFiledName.Name).Value = ManagerCommon.GetFieldText(filterCondition.FieldType)
            row.Cells(ColCondition.Name).Value = ManagerCommon.GetConditionText(filterCondition.ConditionType)
            oStr = Nothing
        Next

        Me.dgvFilterCondition.EndEdit()
        Me.dgvFilterCondition.RefreshEdit()
    End Sub

    ''' <summary>
    ''' Exposes the value text box; btnOk_Click copies this text into the value.
    ''' </summary>
    Public Property InputText() As String
        Get
            Return txtValue.Text()
        End Get
        Set(ByVal value As String)
            txtValue.Text = value
        End Set
    End Property

    ''' <summary>
    ''' In add mode, every location is added to the allowed list before the selector first opens, so it
    ''' starts with all locations allowed. _udfLocationset stops btnOk from adding them again.
    ''' </summary>
    Private Sub btnUserDefinedValueAllowedLocation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUserDefinedValueAllowedLocation.Click
        Dim locationList As SolveZo.BusinessObjects.Location.List = ManagerApplication.Singleton.GetLocations()
        If _udfMode = "add" AndAlso Not _udfLocationset Then
            _udfLocationset = True
            For Each s As SolveZo.BusinessObjects.Location In locationList
                Me._userDefinedListValue.UserDefinedValueAllowedLocationList.Add(s)
            Next
        Else
            _udfLocationset = True
        End If
        ' The dialog gets all locations and the current allowed list. OK replaces the allowed list
        ' with the dialog's result. On Cancel in add mode, the full list seeded just above stays
        ' in place.
        Dim dialog As New SelectLocationUI(locationList, Me._userDefinedListValue.UserDefinedValueAllowedLocationList, "forudfvalue")
        If dialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Me._userDefinedListValue.UserDefinedValueAllowedLocationList = dialog.AllowedLocation
        End If
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        ' Runs before the form closes with OK, because btnOk carries DialogResult.OK.
        Me._userDefinedListValue.Value = txtValue.Text

        If Me.chkEnableSurvey.Visible Then
            Me._userDefinedListValue.SurveyEnable = chkEnableSurvey.Checked
        End If

        ' Unlike SurveyEnable, these three flags are written whether or not their checkboxes were
        ' made visible.
        Me._userDefinedListValue.PrintBadgeEnable = chkPrintBadge.Checked
        Me._userDefinedListValue.WifiBadgeEnable = chkPrintWifiBadge.Checked
        Me._userDefinedListValue.IsDefalutValue = chkDefaultValueInListbox.Checked

        'printbadge
        Me._userDefinedListValue.PrintBadgeId = CType(cmbBadge.SelectedItem, SolveZo.BusinessObjects.Badge).ID
        Me._userDefinedListValue.Logoimage = imgLOGO.Image

        'user defined value visibility setting
        Me._userDefinedListValue.UserDefinedListValueVisibilityList.Clear()
        For Each uc As System.Windows.Forms.Control In pnlUDFVisibilityControls.Controls
            If TypeOf uc Is UserDefinedFieldListValueVisibilityControl Then
                Dim udfVisCtrl As UserDefinedFieldListValueVisibilityControl = DirectCast(uc, UserDefinedFieldListValueVisibilityControl)
                _userDefinedListValue.UserDefinedListValueVisibilityList.Add(udfVisCtrl.UserDefinedListValueVisibility)
            End If
        Next

        ' In add mode, if the allowed-location dialog was never opened, every current location is
        ' allowed. Once the dialog has been opened, the flag is set and this step is skipped.
        If _udfMode = "add" AndAlso Not _udfLocationset Then
            Dim locationList As SolveZo.BusinessObjects.Location.List = ManagerApplication.Singleton.GetLocations()
            For Each s As SolveZo.BusinessObjects.Location In locationList
                Me._userDefinedListValue.UserDefinedValueAllowedLocationList.Add(s)
            Next
        End If

        'accessgroup for visitor
        If (Me.lblAccessgroupVisitor.Visible AndAlso Me.cmbAccessGroupVisitor.Visible) And Me.cmbAccessGroupVisitor.SelectedItem IsNot Nothing Then
            Me._userDefinedListValue.AccessGroupVisitorId = CType(Me.cmbAccessGroupVisitor.SelectedItem, SolveZo.BusinessObjects.AccessGroupRightsList).Id
            Me._userDefinedListValue.AccessGroupVisitorName = CType(Me.cmbAccessGroupVisitor.SelectedItem, SolveZo.BusinessObjects.AccessGroupRightsList).Name
        End If

        'set to location
        Me._userDefinedListValue.IsSetVisitorToLocation = Me.chkSetVisitortToLocation.Checked
        ' The location number is written only while the box is checked. Unchecking stores False
        ' but keeps the previous SetVisitorToLocation number.
        If Me.chkSetVisitortToLocation.Checked AndAlso Me.cmbLocation.Enabled AndAlso Not Me.cmbLocation.SelectedItem Is Nothing Then
            Me._userDefinedListValue.SetVisitorToLocation = CType(Me.cmbLocation.SelectedItem, SolveZo.BusinessObjects.Location).ID.Number
        End If

        'door relay signal
        Me._userDefinedListValue.IsSetSendDoorSignal = Me.chkDoorRelaySignal.Checked
        ' Like the location above: the relay is stored only while checked and selected, and
        ' unchecking keeps the old UdfRelayIp.
        If Me.chkDoorRelaySignal.Checked AndAlso Me.cmbRelayName.Enabled AndAlso Not Me.cmbRelayName.SelectedItem Is Nothing Then
            Me._userDefinedListValue.UdfRelayIp = CType(Me.cmbRelayName.SelectedItem, SolveZo.BusinessObjects.SolveZoDoorOpenerWEB.RelayIp)
        End If
    End Sub

    ''' <summary>
    ''' Lists the local placeholder first, then only global badges that are visible, active and have
    ''' a printer in the local settings.
    ''' </summary>
    Public Sub LoadBadges()
        Me.cmbBadge.Items.Clear()
        Dim solvezoapp As SolveZo.Manager.App.ManagerApplication = ManagerApplication.Singleton
        'add local default badge
        _localDefaultBadge.ID = "__local_default_badge_780ea8007c1c4c94bb03969a3650d4c1"
        _localDefaultBadge.TemplateName = solvezoapp.Resources.Strings.BadgePrintSettingsUI_LocalDefaultBadge
        Me.cmbBadge.Items.Add(_localDefaultBadge)

        For Each badge As SolveZo.BusinessObjects.Badge In solvezoapp.GlobalSettings.BadgeList
            If badge.IsVisible AndAlso badge.IsActive AndAlso SolveZo.BusinessObjects.BadgeHandler.HasPrinter(solvezoapp.LocalSettings, badge.ID) Then
                ' Renames the matched badge object itself, which is the same instance read from
                ' the global settings list.
                If badge.InternalName.Contains("__standard_badge_name") Then
                    badge.TemplateName = solvezoapp.Resources.Strings.BadgePrintSettingsUI_StandardPrintBadge
                End If
                Me.cmbBadge.Items.Add(badge)
            End If
        Next
        solvezoapp = Nothing

        ' The placeholder is always added, so the count is at least 1 and index 0 selects it by
        ' default.
        If Me.cmbBadge.Items.Count <> 0 Then
            Me.cmbBadge.SelectedIndex = 0
        End If
    End Sub


    ''' <summary>
    ''' A blank entry with number 0 is added first, so the list always has a "no location" choice
    ''' that SetVisitorToLocation can fall back to.
    ''' </summary>
    Public Sub LoadLocation()
        Me.cmbLocation.Items.Clear()
        Me._locationList = ManagerApplication.Singleton.GetLocations()
        Dim noLocation As New SolveZo.BusinessObjects.Location
        noLocation.LocationName = String.Empty
        noLocation.ID.Number = 0
        Me.cmbLocation.Items.Add(noLocation)

        For Each location As SolveZo.BusinessObjects.Location In Me._locationList
            Me.cmbLocation.Items.Add(location)
        Next
        Me.cmbLocation.DisplayMember = "LocationName"
    End Sub

    ''' <summary>
    ''' Relays come from the local settings; cmbRelayName_Format supplies their display text.
    ''' </summary>
    Public Sub LoadRelayList()
        Me.cmbRelayName.Items.Clear()
        For Each Relayname As SolveZo.BusinessObjects.SolveZoDoorOpenerWEB.RelayIp In ManagerApplication.Singleton.LocalSettings.DoorOpnerWEB.RelayIpList
            Me.cmbRelayName.Items.Add(Relayname)
        Next
        Me.cmbRelayName.DisplayMember = "Relayname"
    End Sub

    ''' <summary>
    ''' Adds every visitor access group, then preselects the one the global settings assign to
    ''' visitors, matched by Id. SetAccessGroupVisitor can change the choice afterwards.
    ''' </summary>
    Public Sub LoadAccessgroup()
        Dim rco_CardM5 As New SolveZo.BusinessObjects.RCOSetting
        rco_CardM5 = ManagerApplication.Singleton.GlobalSettings.RcoRCardM5SystemSetting

        'load accessgroup
        For Each accessgroup As SolveZo.BusinessObjects.AccessGroupRightsList In rco_CardM5.AccessGroupRightsList
            Me.cmbAccessGroupVisitor.Items.Add(accessgroup)
        Next

        For Each accessgroup As SolveZo.BusinessObjects.AccessGroupRightsList In rco_CardM5.AccessGroupRightsList
            'Preselect user defined field assigned accessgroup
            If Not ManagerApplication.Singleton.GlobalSettings.RcoRCardM5SystemSetting.AccessGroupOfVisitor Is Nothing Then
                If accessgroup.Id = ManagerApplication.Singleton.GlobalSettings.RcoRCardM5SystemSetting.AccessGroupOfVisitor.Id Then
                    Me.cmbAccessGroupVisitor.SelectedItem = accessgroup
                    Exit For
                End If
            End If

        Next

    End Sub

    Private Sub chkPrintBadge_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPrintBadge.CheckedChanged
        Me.cmbBadge.Visible = Me.chkPrintBadge.Checked
    End Sub

    ''' <summary>
    ''' btnOk_Click checks cmbLocation.Enabled, so this checkbox decides whether a location is
    ''' saved.
    ''' </summary>
    Private Sub chkSetVisitortToLocation_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSetVisitortToLocation.CheckedChanged
        Me.cmbLocation.Enabled = Me.chkSetVisitortToLocation.Checked
    End Sub

    ''' <summary>
    ''' btnOk_Click checks cmbRelayName.Enabled, so this checkbox decides whether a relay is saved.
    ''' </summary>
    Private Sub chkDoorRelaySignal_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDoorRelaySignal.CheckedChanged
        Me.cmbRelayName.Enabled = Me.chkDoorRelaySignal.Checked
    End Sub

    ''' <summary>
    ''' Builds one visibility control per configured field, in FieldOrderIDList order. A field is
    ''' included only if it is active, is not the field that owns this value, and is visible for
    ''' this computer's name.
    ''' </summary>
    Private Sub InitUserDefinedFields()
        Dim userDefined As SolveZo.BusinessObjects.UserDefinedFieldSettings = ManagerApplication.Singleton.GlobalSettings.UserDefinedFields
        Dim allFields As List(Of SolveZo.BusinessObjects.UserDefinedField) = userDefined.GetAllFields(False)
        Dim clientName As String = My.Computer.Name
        Dim yPos As Integer = 30

        ' The outer loop fixes the display order; the inner loop finds the field whose ID matches
        ' case-insensitively and stops at the first match.
        For Each fieldId As String In userDefined.FieldOrderIDList
            Dim fieldOrderId = fieldId
            For Each field As SolveZo.BusinessObjects.UserDefinedField In allFields
                If field.Active AndAlso field.ID.ToLower = fieldOrderId.ToLower AndAlso field.ID.ToLower <> Me._udfID.ToLower AndAlso field.IsVisibleForClient(clientName) Then
                    Me.TabIndex += 1
                    Dim visToClient As New UserDefinedFieldListValueVisibilityControl(field)
                    ' Controls are stacked from y = 30, each one the previous height plus 5 below
                    ' the last; e.g. with 25 px controls they sit at 30, 60 and 90.
                    visToClient.Top = yPos
                    visToClient.Left = 20
                    visToClient.Text = field.Name
                    ' Existing settings are looked up by UDFID. When none is found, a new default
                    ' visibility object supplies both checkbox states.
                    Dim udlvFound = From v In _userDefinedListValue.UserDefinedListValueVisibilityList Where v.UDFID = fieldOrderId
                                    Select v

                    Dim udlv As SolveZo.BusinessObjects.UserDefinedListValueVisibility = udlvFound.FirstOrDefault()
                    If udlv Is Nothing Then
                        udlv = New SolveZo.BusinessObjects.UserDefinedListValueVisibility()
                    End If
                    visToClient.chkHideFromStart.Checked = udlv.IsHideFromStart
                    visToClient.chkShowAfterSelection.Checked = udlv.IsShowAfterSelection

                    yPos = yPos + visToClient.Height + 5
                    Me.pnlUDFVisibilityControls.Controls.Add(visToClient)
                    Exit For
                End If
            Next
        Next

    End Sub

    ''' <summary>
    ''' Shows an access group's Name. For any other item, its ToString text is shown with the
    ''' "ListViewItem: {" prefix and "}" removed, e.g. "ListViewItem: {Guests}" becomes "Guests".
    ''' </summary>
    Private Sub cmbAccessGroupVisitor_Format(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ListControlConvertEventArgs) Handles cmbAccessGroupVisitor.Format
        If e.DesiredType Is GetType(String) Then
            Dim id As String = If(TypeOf e.ListItem Is SolveZo.BusinessObjects.AccessGroupRightsList, DirectCast(e.ListItem, SolveZo.BusinessObjects.AccessGroupRightsList).Name, e.ListItem.ToString)
            id = id.Replace("ListViewItem: {", "")
            id = id.Replace("}", "")
            e.Value = id
        End If
    End Sub

    ''' <summary>
    ''' Shows a relay's Relayname; any other item falls back to its ToString text.
    ''' </summary>
    Private Sub cmbRelayName_Format(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ListControlConvertEventArgs) Handles cmbRelayName.Format
        If e.DesiredType Is GetType(String) Then
            Dim relayname As String = If(TypeOf e.ListItem Is SolveZo.BusinessObjects.SolveZoDoorOpenerWEB.RelayIp, DirectCast(e.ListItem, SolveZo.BusinessObjects.SolveZoDoorOpenerWEB.RelayIp).Relayname, e.ListItem.ToString)
            e.Value = relayname
        End If
    End Sub

End Class
