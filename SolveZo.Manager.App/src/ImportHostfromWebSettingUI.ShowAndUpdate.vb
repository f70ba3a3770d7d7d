' Moves import-host web settings between a settings object and this form, in both directions.
' ShowObject reads from _importHostWebSettingAzure when _Azuresettings equals "Azure" and from
' _importHostWebSetting otherwise. It passes most text values through ApplyMacros before showing
' them. UpdateObject uses the same test to pick the same object, writes the controls and the
' private _http* fields back into it, and then stores it on _globalSettings. The _http* fields
' hold request details that are not bound to any control here, so they carry values from load to
' save. ShowObject needs the group combo's items in place before it runs, because it selects a
' group by scanning those items.
Imports Alnovik.ApplicationFramework
Imports SolveZo.Common
Imports SolveZo.BusinessServices
Imports SolveZo.BusinessObjects

Partial Public Class ImportHostfromWebSettingUI
    Inherits System.Windows.Forms.Form
    Implements ILocalizable

#Region "Http global settings variables"
#End Region


#Region "Private methods"
    ''' <summary>
    ''' Loads the chosen settings object into the controls and private fields. The two branches
    ''' differ only in which object they read. Any change to one branch must be repeated in the
    ''' other, and in the matching branch of UpdateObject, or the two kinds of settings will drift
    ''' apart.
    ''' </summary>
    Private Sub ShowObject()
        ' Under the default Option Compare Binary this is an exact, case-sensitive comparison. A
        ' value such as "azure" in lower case therefore takes the normal branch.
        If _Azuresettings = "Azure" Then
            ' NumericUpDown.Value and DateTimePicker.Value throw ArgumentOutOfRangeException when
            ' given a value outside the control's Minimum/Maximum or MinDate/MaxDate. The stored
            ' interval and time must fit those bounds.
            numInterval.Value = _importHostWebSettingAzure.ImportInterval
            dtpImportAtTime.Value = _importHostWebSettingAzure.ImportAtTime
            With ManagerApplication.Singleton.Resources.Strings
                ' _httpRequest is copied from the text box after macro expansion. It therefore
                ' holds the expanded address shown to the user, not the raw stored text.
                txtWebApiUrl.Text = .ApplyMacros(_importHostWebSettingAzure.APIUrl)
                'Http
                _httpRequest = txtWebApiUrl.Text
                _httpUsername = .ApplyMacros(_importHostWebSettingAzure.UserName)
                _httpPassword = .ApplyMacros(_importHostWebSettingAzure.Password)
                ' The provider name is loaded twice, into _httpprovidername and into txtName.
                ' UpdateObject saves ProviderName from txtName.Text only, so edits in the text box
                ' are what persist.
                _httpprovidername = .ApplyMacros(_importHostWebSettingAzure.ProviderName)
                _httpCompanyName = .ApplyMacros(_importHostWebSettingAzure.CompanyName)
                _httpMethod = .ApplyMacros(_importHostWebSettingAzure.HttpMethod)
                _httpContentType = .ApplyMacros(_importHostWebSettingAzure.ContentType)
                ' Body type, parameter list and authorization type are copied as they are, without
                ' ApplyMacros, unlike the string values around them.
                _httpBodyType = _importHostWebSettingAzure.httpBodyType
                _httpBodyRowData = .ApplyMacros(_importHostWebSettingAzure.httpBodyRowData)
                _httpParameterList = _importHostWebSettingAzure.httpParameterList
                _httpCharset = .ApplyMacros(_importHostWebSettingAzure.CharSet)
                _httpPAuthorizationType = _importHostWebSettingAzure.httpPAuthorizationType

                'Provider Name (Service Name)
                txtName.Text = .ApplyMacros(_importHostWebSettingAzure.ProviderName)
                'show source values
                txtFullNameSourceColumnValue.Text = .ApplyMacros(_importHostWebSettingAzure.FullNameSourceValue)
                txtEmailSourceColumnValue.Text = .ApplyMacros(_importHostWebSettingAzure.EmailSourceValue)
                txtPhoneSourceColumnValue.Text = .ApplyMacros(_importHostWebSettingAzure.PhoneSourceValue)
                txtCellPhoneSourceColumnValue.Text = .ApplyMacros(_importHostWebSettingAzure.CellPhoneSourceValue)
                txtDepartmentSourceColumnValue.Text = .ApplyMacros(_importHostWebSettingAzure.DepartmentSourceValue)
                txtLocationSourceColumnValue.Text = .ApplyMacros(_importHostWebSettingAzure.LocationSourceValue)
                txtCompanySourceColumnValue.Text = .ApplyMacros(_importHostWebSettingAzure.CompanySourceValue)
                txtExternalIdSourceColumnValue.Text = .ApplyMacros(_importHostWebSettingAzure.ExternalIdSourceValue)
                txtUserIdSourceColumnValue.Text = .ApplyMacros(_importHostWebSettingAzure.UserIdSourceValue)
                'Fill column number
                FillColumnNumber()
                'show column number
                SetComboSelectedItem(cbFullNameColumnNo, _importHostWebSettingAzure.FullNameColumnNo)
                ' Relies on FillColumnNumber having run just above. A column combo can only select
                ' a stored column number once its items exist, so the fill must stay ahead of
                ' these calls.
                SetComboSelectedItem(cbFullNameExColumnNo, _importHostWebSettingAzure.FullNameExColumnNo)
                SetComboSelectedItem(cbEmailColumnNo, _importHostWebSettingAzure.EmailColumnNo)
                SetComboSelectedItem(cbPhoneColumnNo, _importHostWebSettingAzure.PhoneColumnNo)
                SetComboSelectedItem(cbCellPhoneColumnNo, _importHostWebSettingAzure.CellPhoneColumnNo)
                SetComboSelectedItem(cbDepartmentColumnNo, _importHostWebSettingAzure.DepartmentColumnNo)
                SetComboSelectedItem(cbLocationColumnNo, _importHostWebSettingAzure.LocationColumnNo)
                SetComboSelectedItem(cbCompanyColumnNo, _importHostWebSettingAzure.CompanyColumnNo)
                SetComboSelectedItem(cbExternalIdColumnNo, _importHostWebSettingAzure.ExternalIdColumnNo)
                SetComboSelectedItem(cbUserIdColumnNo, _importHostWebSettingAzure.UserIdColumnNo)
                'populate "Addthe imported users to group" settings
                chkAddImportedUsersAsUsersOn.Checked = _importHostWebSettingAzure.AddImportedUsersAsUsersOn
                ' Scans the group combo's items and selects the first Group whose ID.Number equals
                ' the stored group ID. If nothing matches, the combo keeps its current selection.
                ' For example, this happens with the 0 that UpdateObject stores when no group was
                ' chosen, provided no group has number 0. For Each with As Group throws
                ' InvalidCastException if any item is not a Group.
                For Each grp As Group In cboAddAsImportedUsersGroup.Items
                    If grp.ID.Number = _importHostWebSettingAzure.AddAsUserGroupID Then
                        cboAddAsImportedUsersGroup.SelectedItem = grp
                        Exit For
                    End If
                Next
            End With
            ' These three deleted-user controls are set before HandleDeletedUser is called. That
            ' way it acts on the values just loaded rather than on whatever the form showed
            ' before.
            chkHandleDeletedUsers.Checked = _importHostWebSettingAzure.UseHandlerOfDeletedUsers
            optDelete.Checked = _importHostWebSettingAzure.IsDeleteUser
            optDisable.Checked = _importHostWebSettingAzure.IsDisableUser
            HandleDeletedUser()
        Else
            'normal flow
            numInterval.Value = _importHostWebSetting.ImportInterval
            ' Same steps as the Azure branch, reading _importHostWebSetting instead. Keep the two
            ' branches in step.
            dtpImportAtTime.Value = _importHostWebSetting.ImportAtTime
            With ManagerApplication.Singleton.Resources.Strings
                txtWebApiUrl.Text = .ApplyMacros(_importHostWebSetting.APIUrl)
                'Http
                _httpRequest = txtWebApiUrl.Text
                _httpUsername = .ApplyMacros(_importHostWebSetting.UserName)
                _httpPassword = .ApplyMacros(_importHostWebSetting.Password)
                _httpprovidername = .ApplyMacros(_importHostWebSetting.ProviderName)
                _httpCompanyName = .ApplyMacros(_importHostWebSetting.CompanyName)
                _httpMethod = .ApplyMacros(_importHostWebSetting.HttpMethod)
                _httpContentType = .ApplyMacros(_importHostWebSetting.ContentType)
                _httpBodyType = _importHostWebSetting.httpBodyType
                _httpBodyRowData = .ApplyMacros(_importHostWebSetting.httpBodyRowData)
                _httpParameterList = _importHostWebSetting.httpParameterList
                _httpCharset = .ApplyMacros(_importHostWebSetting.CharSet)
                _httpPAuthorizationType = _importHostWebSetting.httpPAuthorizationType

                'Provider Name (Service Name)
                txtName.Text = .ApplyMacros(_importHostWebSetting.ProviderName)
                'show source values
                txtFullNameSourceColumnValue.Text = .ApplyMacros(_importHostWebSetting.FullNameSourceValue)
                txtEmailSourceColumnValue.Text = .ApplyMacros(_importHostWebSetting.EmailSourceValue)
                txtPhoneSourceColumnValue.Text = .ApplyMacros(_importHostWebSetting.PhoneSourceValue)
                txtCellPhoneSourceColumnValue.Text = .ApplyMacros(_importHostWebSetting.CellPhoneSourceValue)
                txtDepartmentSourceColumnValue.Text = .ApplyMacros(_importHostWebSetting.DepartmentSourceValue)
                txtLocationSourceColumnValue.Text = .ApplyMacros(_importHostWebSetting.LocationSourceValue)
                txtCompanySourceColumnValue.Text = .ApplyMacros(_importHostWebSetting.CompanySourceValue)
                txtExternalIdSourceColumnValue.Text = .ApplyMacros(_importHostWebSetting.ExternalIdSourceValue)
                txtUserIdSourceColumnValue.Text = .ApplyMacros(_importHostWebSetting.UserIdSourceValue)
                'Fill column number
                FillColumnNumber()
                'show column number
                SetComboSelectedItem(cbFullNameColumnNo, _importHostWebSetting.FullNameColumnNo)
                SetComboSelectedItem(cbFullNameExColumnNo, _importHostWebSetting.FullNameExColumnNo)
                SetComboSelectedItem(cbEmailColumnNo, _importHostWebSetting.EmailColumnNo)
                SetComboSelectedItem(cbPhoneColumnNo, _importHostWebSetting.PhoneColumnNo)
                SetComboSelectedItem(cbCellPhoneColumnNo, _importHostWebSetting.CellPhoneColumnNo)
                SetComboSelectedItem(cbDepartmentColumnNo, _importHostWebSetting.DepartmentColumnNo)
                SetComboSelectedItem(cbLocationColumnNo, _importHostWebSetting.LocationColumnNo)
                SetComboSelectedItem(cbCompanyColumnNo, _importHostWebSetting.CompanyColumnNo)
                SetComboSelectedItem(cbExternalIdColumnNo, _importHostWebSetting.ExternalIdColumnNo)
                SetComboSelectedItem(cbUserIdColumnNo, _importHostWebSetting.UserIdColumnNo)
                'populate "Addthe imported users to group" settings
                chkAddImportedUsersAsUsersOn.Checked = _importHostWebSetting.AddImportedUsersAsUsersOn
                For Each grp As Group In cboAddAsImportedUsersGroup.Items
                    ' Same lookup as in the Azure branch: the first group whose ID.Number matches
                    ' is selected. With no match, the current selection is left alone.
                    If grp.ID.Number = _importHostWebSetting.AddAsUserGroupID Then
                        cboAddAsImportedUsersGroup.SelectedItem = grp
                        Exit For
                    End If
                Next
            End With
            chkHandleDeletedUsers.Checked = _importHostWebSetting.UseHandlerOfDeletedUsers
            optDelete.Checked = _importHostWebSetting.IsDeleteUser
            optDisable.Checked = _importHostWebSetting.IsDisableUser
            HandleDeletedUser()
        End If
    End Sub

    ''' <summary>
    ''' Sets the combo's SelectedItem to the stored string. ComboBox finds the item with Equals, so
    ''' a stored "3" matches a string item "3" but not an integer item 3. Items must therefore be
    ''' strings for the stored numbers to be selected.
    ''' </summary>
    Private Sub SetComboSelectedItem(ByRef cb As ComboBox, ByVal Value As String)
        If Value <> "[NONE]" Then
            cb.SelectedItem = Value
        Else
            cb.SelectedItem = Value
        End If
    End Sub

    ''' <summary>
    ''' Writes the form back into the settings object chosen by the same _Azuresettings test as
    ''' ShowObject, then hands that object to _globalSettings. It reads the same _http* fields that
    ''' ShowObject filled. Values that have no control pass through unchanged unless other code in
    ''' the class changes those fields in between.
    ''' </summary>
    Private Sub UpdateObject()
        If _Azuresettings = "Azure" Then
            ' CInt rounds the Decimal from numInterval to the nearest whole number, sending halves
            ' to the even neighbour. For example, 2.5 is stored as 2 and 3.5 as 4. If the control
            ' allows no decimal places, the value is already whole.
            _importHostWebSettingAzure.ImportInterval = CInt(numInterval.Value)
            _importHostWebSettingAzure.ImportAtTime = dtpImportAtTime.Value
            ' The URL, provider name and source values are saved as the text now in the controls.
            ' ShowObject filled that text after ApplyMacros, so once the form is saved, any macro
            ' text in these stored values is replaced by its expansion.
            _importHostWebSettingAzure.APIUrl = txtWebApiUrl.Text
            'Http
            _importHostWebSettingAzure.UserName = _httpUsername
            _importHostWebSettingAzure.Password = _httpPassword
            _importHostWebSettingAzure.HttpMethod = _httpMethod
            _importHostWebSettingAzure.ContentType = _httpContentType
            _importHostWebSettingAzure.CompanyName = _httpCompanyName
            'provider name (service name)
            _importHostWebSettingAzure.ProviderName = txtName.Text
            _importHostWebSettingAzure.httpPAuthorizationType = _httpPAuthorizationType
            ' The basic-authorization user name and password are saved from private fields that
            ' ShowObject does not load. They are written with whatever those fields hold when this
            ' method runs.
            _importHostWebSettingAzure.HTTPBasicAuthorizationUserName = _httpBasicAuthorizationUserName
            _importHostWebSettingAzure.HTTPBasicAuthorizationPassword = _httpBasicAuthorizationPassword
            _importHostWebSettingAzure.CharSet = _httpCharset
            _importHostWebSettingAzure.httpBodyType = _httpBodyType
            _importHostWebSettingAzure.httpBodyRowData = _httpBodyRowData
            _importHostWebSettingAzure.httpParameterList = _httpParameterList
            'get column number
            _importHostWebSettingAzure.FullNameColumnNo = GetComboSelectedItem(cbFullNameColumnNo)
            ' Each column number is read back with GetComboSelectedItem from the same combo that
            ' SetComboSelectedItem filled in ShowObject. Every stored field must stay paired with
            ' the same combo in both methods.
            _importHostWebSettingAzure.FullNameExColumnNo = GetComboSelectedItem(cbFullNameExColumnNo)
            _importHostWebSettingAzure.EmailColumnNo = GetComboSelectedItem(cbEmailColumnNo)
            _importHostWebSettingAzure.PhoneColumnNo = GetComboSelectedItem(cbPhoneColumnNo)
            _importHostWebSettingAzure.CellPhoneColumnNo = GetComboSelectedItem(cbCellPhoneColumnNo)
            _importHostWebSettingAzure.DepartmentColumnNo = GetComboSelectedItem(cbDepartmentColumnNo)
            _importHostWebSettingAzure.LocationColumnNo = GetComboSelectedItem(cbLocationColumnNo)
            _importHostWebSettingAzure.CompanyColumnNo = GetComboSelectedItem(cbCompanyColumnNo)
            _importHostWebSettingAzure.ExternalIdColumnNo = GetComboSelectedItem(cbExternalIdColumnNo)
            _importHostWebSettingAzure.UserIdColumnNo = GetComboSelectedItem(cbUserIdColumnNo)
            'get Source value
            _importHostWebSettingAzure.FullNameSourceValue = txtFullNameSourceColumnValue.Text.Replace(Environment.NewLine, "\n")
            ' Like the line above and the lines below, this replaces each Environment.NewLine pair
            ' in a multi-line box with the two characters backslash and n. VB string literals have
            ' no escapes, so "\n" is literally those two characters. On Windows, "a" & vbCrLf &
            ' "b" is stored as the four characters a\nb. A lone LF that is not part of a CR LF
            ' pair is kept as it is.
            _importHostWebSettingAzure.EmailSourceValue = txtEmailSourceColumnValue.Text.Replace(Environment.NewLine, "\n")
            _importHostWebSettingAzure.PhoneSourceValue = txtPhoneSourceColumnValue.Text.Replace(Environment.NewLine, "\n")
            _importHostWebSettingAzure.CellPhoneSourceValue = txtCellPhoneSourceColumnValue.Text.Replace(Environment.NewLine, "\n")
            _importHostWebSettingAzure.DepartmentSourceValue = txtDepartmentSourceColumnValue.Text.Replace(Environment.NewLine, "\n")
            _importHostWebSettingAzure.LocationSourceValue = txtLocationSourceColumnValue.Text.Replace(Environment.NewLine, "\n")
            _importHostWebSettingAzure.CompanySourceValue = txtCompanySourceColumnValue.Text.Replace(Environment.NewLine, "\n")
            _importHostWebSettingAzure.ExternalIdSourceValue = txtExternalIdSourceColumnValue.Text.Replace(Environment.NewLine, "\n")
            _importHostWebSettingAzure.UserIdSourceValue = txtUserIdSourceColumnValue.Text.Replace(Environment.NewLine, "\n")
            'handle deleted user
            _importHostWebSettingAzure.UseHandlerOfDeletedUsers = chkHandleDeletedUsers.Checked
            _importHostWebSettingAzure.IsDeleteUser = optDelete.Checked
            _importHostWebSettingAzure.IsDisableUser = optDisable.Checked
            'Add as group of imported users
            _importHostWebSettingAzure.AddImportedUsersAsUsersOn = chkAddImportedUsersAsUsersOn.Checked
            ' The selected group's ID is stored only when adding imported users is switched on and
            ' a group is selected. Otherwise 0 is stored, so unchecking the box drops any group
            ' chosen earlier. DirectCast requires the selected item to be a Group and throws
            ' InvalidCastException if it is not.
            If chkAddImportedUsersAsUsersOn.Checked AndAlso cboAddAsImportedUsersGroup.SelectedItem IsNot Nothing Then
                _importHostWebSettingAzure.AddAsUserGroupID = DirectCast(cboAddAsImportedUsersGroup.SelectedItem, Group).ID.Number
            Else
                _importHostWebSettingAzure.AddAsUserGroupID = 0
            End If
            ' HandleDeletedUser runs after the deleted-user flags have been written into the
            ' object. ShowObject makes the same call after loading those flags.
            HandleDeletedUser()
            ' This assignment comes last, after every field has been written.
            ' _globalSettings.ImportHostWEBSettingAzure then refers to the fully updated object,
            ' whatever it referred to before.
            _globalSettings.ImportHostWEBSettingAzure = _importHostWebSettingAzure
        Else
            ' Normal branch. It follows the same sequence against _importHostWebSetting and ends
            ' by assigning to _globalSettings.ImportHostWEBSetting. Any change here must be
            ' mirrored in the Azure branch above and in ShowObject.
            _importHostWebSetting.ImportInterval = CInt(numInterval.Value)
            _importHostWebSetting.ImportAtTime = dtpImportAtTime.Value
            _importHostWebSetting.APIUrl = txtWebApiUrl.Text
            'Http
            _importHostWebSetting.UserName = _httpUsername
            _importHostWebSetting.Password = _httpPassword
            _importHostWebSetting.HttpMethod = _httpMethod
            _importHostWebSetting.ContentType = _httpContentType
            _importHostWebSetting.CompanyName = _httpCompanyName
            'provider name (service name)
            _importHostWebSetting.ProviderName = txtName.Text
            _importHostWebSetting.httpPAuthorizationType = _httpPAuthorizationType
            _importHostWebSetting.HTTPBasicAuthorizationUserName = _httpBasicAuthorizationUserName
            _importHostWebSetting.HTTPBasicAuthorizationPassword = _httpBasicAuthorizationPassword
            _importHostWebSetting.CharSet = _httpCharset
            _importHostWebSetting.httpBodyType = _httpBodyType
            _importHostWebSetting.httpBodyRowData = _httpBodyRowData
            _importHostWebSetting.httpParameterList = _httpParameterList
            'get column number
            _importHostWebSetting.FullNameColumnNo = GetComboSelectedItem(cbFullNameColumnNo)
            _importHostWebSetting.FullNameExColumnNo = GetComboSelectedItem(cbFullNameExColumnNo)
            _importHostWebSetting.EmailColumnNo = GetComboSelectedItem(cbEmailColumnNo)
            _importHostWebSetting.PhoneColumnNo = GetComboSelectedItem(cbPhoneColumnNo)
            _importHostWebSetting.CellPhoneColumnNo = GetComboSelectedItem(cbCellPhoneColumnNo)
            _importHostWebSetting.DepartmentColumnNo = GetComboSelectedItem(cbDepartmentColumnNo)
            _importHostWebSetting.LocationColumnNo = GetComboSelectedItem(cbLocationColumnNo)
            _importHostWebSetting.CompanyColumnNo = GetComboSelectedItem(cbCompanyColumnNo)
            _importHostWebSetting.ExternalIdColumnNo = GetComboSelectedItem(cbExternalIdColumnNo)
            _importHostWebSetting.UserIdColumnNo = GetComboSelectedItem(cbUserIdColumnNo)
            'get Source value
            _importHostWebSetting.FullNameSourceValue = txtFullNameSourceColumnValue.Text.Replace(Environment.NewLine, "\n")
            ' As in the Azure branch, each CR LF pair becomes the literal two characters backslash
            ' and n before it is stored.
            _importHostWebSetting.EmailSourceValue = txtEmailSourceColumnValue.Text.Replace(Environment.NewLine, "\n")
            _importHostWebSetting.PhoneSourceValue = txtPhoneSourceColumnValue.Text.Replace(Environment.NewLine, "\n")
            _importHostWebSetting.CellPhoneSourceValue = txtCellPhoneSourceColumnValue.Text.Replace(Environment.NewLine, "\n")
            _importHostWebSetting.DepartmentSourceValue = txtDepartmentSourceColumnValue.Text.Replace(Environment.NewLine, "\n")
            _importHostWebSetting.LocationSourceValue = txtLocationSourceColumnValue.Text.Replace(Environment.NewLine, "\n")
            _importHostWebSetting.CompanySourceValue = txtCompanySourceColumnValue.Text.Replace(Environment.NewLine, "\n")
            _importHostWebSetting.ExternalIdSourceValue = txtExternalIdSourceColumnValue.Text.Replace(Environment.NewLine, "\n")
            _importHostWebSetting.UserIdSourceValue = txtUserIdSourceColumnValue.Text.Replace(Environment.NewLine, "\n")
            'handle deleted user
            _importHostWebSetting.UseHandlerOfDeletedUsers = chkHandleDeletedUsers.Checked
            _importHostWebSetting.IsDeleteUser = optDelete.Checked
            _importHostWebSetting.IsDisableUser = optDisable.Checked
            'Add as group of imported users
            _importHostWebSetting.AddImportedUsersAsUsersOn = chkAddImportedUsersAsUsersOn.Checked
            ' As in the Azure branch, 0 is stored when adding is off or no group is selected. A
            ' selected item that is not a Group makes DirectCast throw.
            If chkAddImportedUsersAsUsersOn.Checked AndAlso cboAddAsImportedUsersGroup.SelectedItem IsNot Nothing Then
                _importHostWebSetting.AddAsUserGroupID = DirectCast(cboAddAsImportedUsersGroup.SelectedItem, Group).ID.Number
            Else
                _importHostWebSetting.AddAsUserGroupID = 0
            End If
            HandleDeletedUser()
            ' Assigned only after all fields are written, so the global settings end up pointing
            ' at the updated object.
            _globalSettings.ImportHostWEBSetting = _importHostWebSetting
        End If
    End Sub

#End Region

End Class
