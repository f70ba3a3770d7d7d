' Event handlers and helpers for the HTTP request editing form, covering the card and parking
' integrations. Several handlers read the shared field _Openfrom, in lower case, to pick a branch:
' "rco", "arx" or "parking" chooses the raw body template, and "arx" or anything else chooses
' which settings object gets an access group filter. Key filtering limits two text boxes to
' digits, and checkbox handlers enable or disable dependent controls. FillUDFForParkingValue gives
' user defined fields localized captions and lists them in the configured order, and a nested list
' view item type holds the object behind each row.
Imports SolveZo.Common
Imports SolveZo.BusinessObjects
Partial Public Class EditHTTPRequestUI
    Inherits System.Windows.Forms.Form

    Public Sub btnDefaultSyntax_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDefaultSyntax.Click
        ' Only the RawData body type gets a template; for any other body type the text box is left
        ' as it was.
        If (CType(cmbBodyType.SelectedItem, SMSMailSettings.HTTPBodyTypes) = SMSMailSettings.HTTPBodyTypes.RawData) Then
            Dim bodyrowdata As String = String.Empty
            ' "rco" and "arx" build the same JSON template, and "parking" builds a single input
            ' property. Any other value leaves bodyrowdata empty, so the text box is cleared.
            ' Markers such as #USERNAME# and the angle-bracket hints are written as literal text.
            Select Case _Openfrom.ToLower
                Case "rco"
                    bodyrowdata = "{" + Environment.NewLine + """user"":""#USERNAME#""," + Environment.NewLine + """password"":""#PASSWORD#""," + Environment.NewLine + """id"":""<YOUR M5 SERVER ID>""," + Environment.NewLine + """system"":""<SYSTEMNAME/DATABASENAME>""," + Environment.NewLine + """lang"":""sv""," + Environment.NewLine + """apitype"":""main""," + Environment.NewLine + """apikey"":""<APIKEY>""" + Environment.NewLine + "}"
                Case "arx"
                    bodyrowdata = "{" + Environment.NewLine + """user"":""#USERNAME#""," + Environment.NewLine + """password"":""#PASSWORD#""," + Environment.NewLine + """id"":""<YOUR M5 SERVER ID>""," + Environment.NewLine + """system"":""<SYSTEMNAME/DATABASENAME>""," + Environment.NewLine + """lang"":""sv""," + Environment.NewLine + """apitype"":""main""," + Environment.NewLine + """apikey"":""<APIKEY>""" + Environment.NewLine + "}"
                Case "parking"
                    bodyrowdata = "{" + Environment.NewLine + """input"":""#INPUTPARKINGPARAMETER#""" + Environment.NewLine + "}"
            End Select

            txtBodyRowData.Text = bodyrowdata
        End If
    End Sub

    Private Sub IsNumber(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRCOuserID.KeyPress, txtRCOcardType.KeyPress
        ' Control characters such as Backspace still pass, so editing keeps working. Setting
        ' Handled drops every other non-digit key, though text pasted into the box does not raise
        ' KeyPress.
        If (Not Char.IsNumber(e.KeyChar)) AndAlso (Not Char.IsControl(e.KeyChar)) Then
            e.Handled = True
        End If
    End Sub

    Private Sub chkCreateVirtualCard_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCreateVirtualCard.CheckedChanged
        ' The random card option can only be changed while virtual card creation is checked. Its
        ' own checked state is not reset here.
        Me.chkSendRandonCard.Enabled = Me.chkCreateVirtualCard.Checked
    End Sub

    Private Sub btnFilterAccessgroup_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnFilterAccessgroup.Click
        ' Any value other than "arx", including "parking", edits the RCO settings filter.
        If _Openfrom.ToLower = "arx" Then
            Dim editARXAccessgroup = New AddAccessGroupFilter(_arxSetting.Accessgroupfilter)
            ' The filter is copied back only when the dialog returns OK, so Cancel keeps the
            ' earlier value.
            If editARXAccessgroup.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                _arxSetting.Accessgroupfilter = editARXAccessgroup.txtfilter.Text
            End If
        Else
            Dim editrcoAccessgroup = New AddAccessGroupFilter(_rcoSetting.Accessgroupfilter)
            If editrcoAccessgroup.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                _rcoSetting.Accessgroupfilter = editrcoAccessgroup.txtfilter.Text
            End If
        End If
    End Sub

    Public Sub FillUDFForParkingValue()
        cmbUserDefinedFeild.Items.Clear()
        Dim udfs As UserDefinedFieldSettings
        udfs = _globalSettings.UserDefinedFields
        ' Fields with IDs outside F1 to F3 and V1 to V9 keep the names they already had.
        For Each udf As UserDefinedField In udfs.GetAllFields(True)
            Select Case udf.ID
                Case "F1"
                    udf.Name = ManagerApplication.Singleton.Resources.Strings.SignInUI_lblVisitorName
                Case "F2"
                    udf.Name = ManagerApplication.Singleton.Resources.Strings.SignInUI_lblVisitorCompany
                Case "F3"
                    udf.Name = ManagerApplication.Singleton.Resources.Strings.SignInUI_lblVisitorHost
                Case "V1"
                    udf.Name = ManagerApplication.Singleton.Resources.Strings.SignInUI_lblTelephone
                Case "V2"
                    udf.Name = ManagerApplication.Singleton.Resources.Strings.SignInUI_lblCellPhone
                Case "V3"
                    udf.Name = ManagerApplication.Singleton.Resources.Strings.SignInUI_lblEmail
                Case "V4"
                    udf.Name = ManagerApplication.Singleton.Resources.Strings.SignInUI_lblDescription
                Case "V5"
                    udf.Name = ManagerApplication.Singleton.Resources.Strings.SignInUI_lblDepartment
                Case "V6"
                    udf.Name = ManagerApplication.Singleton.Resources.Strings.SignInUI_lblLocation
                Case "V7"
                    udf.Name = ManagerApplication.Singleton.Resources.Strings.EditVisitorUI_lblIDNumber
                Case "V8"
                    udf.Name = ManagerApplication.Singleton.Resources.Strings.GeneralGlobalSettingsUI_lblCitizenship
                Case "V9"
                    udf.Name = ManagerApplication.Singleton.Resources.Strings.EditVisitorUI_lblCarRegistrationNo
            End Select
        Next
        ' The outer loop over FieldOrderIDList sets the combo box order, and IDs match without
        ' regard to case. An ID listed twice adds its field twice, and fields missing from the
        ' order list are not added.
        For Each UdfFieldOrderid As String In udfs.FieldOrderIDList
            For Each udf As UserDefinedField In udfs.GetAllFields(True)
                If udf.ID.ToLower = UdfFieldOrderid.ToLower Then
                    Me.cmbUserDefinedFeild.Items.Add(udf)
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Each constructor sets only its matching field and leaves the other two as Nothing, so the
    ''' field that is set shows what kind of row it is.
    ''' </summary>
    Private Class HttpParameterListViewItem
        Inherits System.Windows.Forms.ListViewItem

        Public HttpParameter As HTTPParameter
        Public HttpGroup As HTTPGroupList
        Public HttpRoomAccessGroup As HTTPRoomAccessGroupList

        Public Sub New(ByVal item As HTTPParameter)
            ' Parameter and room rows start with three spaces, while group rows do not, so those
            ' rows appear indented below group rows.
            MyBase.New(New String() {"   " + item.ParameterName, item.ParameterValue})
            Me.HttpParameter = item
        End Sub
        Public Sub New(ByVal item As HTTPRoomAccessGroupList)
            MyBase.New(New String() {"   " + item.RoomNameId, item.AccessGroupStaff, item.AccessGroupStaffId})
            Me.HttpRoomAccessGroup = item
        End Sub
        Public Sub New(ByVal item As HTTPGroupList)
            MyBase.New(New String() {item.GroupName, item.GroupId})
            Me.HttpGroup = item
        End Sub
    End Class

    Private Sub chkCarRegistrationNo_CheckedChanged(sender As Object, e As EventArgs) Handles chkCarRegistrationNo.CheckedChanged
        ' A checked car registration box disables the field picker, so the two choices are never
        ' active together.
        cmbUserDefinedFeild.Enabled = Not chkCarRegistrationNo.Checked
    End Sub
End Class
