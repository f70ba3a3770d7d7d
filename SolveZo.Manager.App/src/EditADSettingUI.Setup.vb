' Backs a Windows Forms dialog for editing directory (LDAP) import settings: it localizes the
' controls, fills the directory-type choices, lists the stored directory settings of the chosen
' type and copies one setting into the editing controls. FillDirectoryType seeds the type combo,
' FillADList reads _globalSettings.ADSList and keeps only entries of the selected type behind a
' placeholder "new" entry, and ShowObject shows _currentAD. The three share _globalSettings,
' _currentAD and _newADSetting. Localize sets the placeholder texts, so it must run before
' FillADList and ShowObject, or the placeholder name and name box stay empty strings.
Imports System.DirectoryServices
Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices
Imports SolveZo.Common
Imports Alnovik.BusinessServices
Imports Alnovik.ApplicationFramework

Partial Public Class EditADSettingUI
    Inherits System.Windows.Forms.Form
    Implements ILocalizable

#Region "Member variables and Fields"

    Private _PreviousFilledDomain As String = String.Empty
    Private _ADPropertylist As New List(Of String)

    Private _ADProperties As New ArrayList

    ''' <summary>
    ''' Display name given to the placeholder ADSetting built in FillADList; empty until Localize
    ''' runs.
    ''' </summary>
    Private _cmbNewADItemText As String = String.Empty
    ''' <summary>
    ''' Text put in the name box when the placeholder entry is shown; set by Localize.
    ''' </summary>
    Private _txtNewADText As String = String.Empty
    ''' <summary>
    ''' Localized caption for the group-selection entry, assigned in Localize.
    ''' </summary>
    Private _cmbSelectGroupItemText As String = String.Empty

#End Region


#Region "Constructors"

    ''' <summary>
    ''' Controls are created by InitializeComponent first; the stored settings object is the source
    ''' FillADList later reads its directory list and sync options from.
    ''' </summary>
    Public Sub New(ByVal globalSettings As SolveZoGlobalSettings)
        MyBase.New()
        Me.InitializeComponent()
        Me._globalSettings = globalSettings
    End Sub

#End Region


    ''' <summary>
    ''' Clears the combo first so repeated calls do not duplicate entries, then adds four entries,
    ''' each pairing a localized caption with its DirectoryTypes value.
    ''' </summary>
    Private Sub FillDirectoryType()
        cmbDirectoryType.Items.Clear()
        Dim stringResources As ManagerStringTable = ManagerApplication.Singleton.Resources.Strings
        cmbDirectoryType.Items.Add(DirectoryType.GetDirectoryType(stringResources.EditADSettingUI_cmbDirectoryTypeItemActiveDirectory, DirectoryTypes.ActiveDirectory))
        cmbDirectoryType.Items.Add(DirectoryType.GetDirectoryType(stringResources.EditADSettingUI_cmbDirectoryTypeItemeDirectory, DirectoryTypes.eDirectory))
        cmbDirectoryType.Items.Add(DirectoryType.GetDirectoryType(stringResources.EditADSettingUI_cmbDirectoryTypeItemActiveDirectoryLDS, DirectoryTypes.ActiveDirectoryLDS))
        cmbDirectoryType.Items.Add(DirectoryType.GetDirectoryType(stringResources.EditADSettingUI_cmbDirectoryTypeItemTivoliDirectory, DirectoryTypes.TivoliDirectoy))

        stringResources = Nothing

        ' Selects the first entry, Active Directory, so GetSelectedDirectoryType returns a value
        ' right after filling.
        cmbDirectoryType.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Returns Nothing when no entry is selected; FillADList checks for this before filtering.
    ''' </summary>
    Private Function GetSelectedDirectoryType() As DirectoryType
        If (cmbDirectoryType.SelectedItem IsNot Nothing) Then
            Return CType(cmbDirectoryType.SelectedItem, DirectoryType)
        End If

        Return Nothing
    End Function

    Public Sub Localize() Implements ILocalizable.Localize

        Dim stringResources As ManagerStringTable = ManagerApplication.Singleton.Resources.Strings
        Me.Text = stringResources.EditADSettingUI_Text
        Me.lblInfoTextHeader.Text = stringResources.EditADSettingUI_lblInfoTextHeader
        Me.lblInfoText.Text = stringResources.EditADSettingUI_lblInfoText
        Me.lblDirectoryType.Text = stringResources.EditADSettingUI_lblDirectoryType
        Me.lblSelectAD.Text = stringResources.EditADSettingUI_lblSelectAD
        Me.btnSaveNClose.Text = stringResources.ApplyMacros(stringResources.EditADSettingUI_btnSaveNCloase)
        Me.btnUpdate.Text = stringResources.ButtonSave
        Me.btnDelete.Text = stringResources.EditADSettingUI_btnDelete
        Me.btnImportNow.Text = stringResources.EditADSettingUI_btnImportNow
        Me.btnLoadAvailableOU.Text = stringResources.EditADSettingUI_btnLoadAvailableOU
        Me.lblADName.Text = stringResources.EditADSettingUI_lblADName
        Me.lblDomainName.Text = stringResources.EditADSettingUI_lblDomainName
        Me.lnkAddLdapRoot.Text = stringResources.EditADSettingUI_lnkAddLdapRoot
        Me.lblLdapRootPath.Text = stringResources.EditADRootPath_lblLdapRootPath
        Me.chkIsAnonymous.Text = stringResources.EditADSettingUI_chkIsAnonymous
        Me.lblUserName.Text = stringResources.EditADSettingUI_lblUserName
        Me.lblPassword.Text = stringResources.EditADSettingUI_lblPassword
        Me.lblInterval.Text = stringResources.EditADSettingUI_lblInterval
        Me.lblAvailableOU.Text = stringResources.EditADSettingUI_lblAvailableOU
        Me.lblSelectedOU.Text = stringResources.EditADSettingUI_lblSelectedOU
        Me.lblHostFieldMapping.Text = stringResources.EditADSettingUI_lblHostFieldMapping
        Me.lblFullName.Text = stringResources.EditADSettingUI_lblFullName
        Me.lblEmail.Text = stringResources.EditADSettingUI_lblEmail
        Me.lblPhone.Text = stringResources.EditADSettingUI_lblPhone

        Me.lblDepartment.Text = stringResources.EditADSettingUI_lblDepartment
        Me.lblLocation.Text = stringResources.EditADSettingUI_lblLocation
        Me.lblCompany.Text = stringResources.EditADSettingUI_lblCompany
        Me.lblCellPhone.Text = stringResources.EditADSettingUI_lblCellPhone
        Me.lblHostImage.Text = stringResources.EditADSettingUI_lblHostImage
        Me.lblHostUserID.Text = stringResources.EditADSettingUI_lblHostUserID
        ' The colon is put in front of the localized text, not after it.
        Me.lblAddImportedUsersAsUsers.Text = ":" + stringResources.EditADSettingUI_lblAddImportedUsersAsUsers

        Me._cmbSelectGroupItemText = stringResources.EditADSettingUI_cmbItem_SelectGroup
        Me.btnViewUsers.Text = stringResources.EditADSettingUI_btnViewUsers
        Me.lnkMore.Text = stringResources.EditADSettingUI_lnkMore
        Me.btnCancel.Text = stringResources.ButtonCancel
        Me.optDelete.Text = stringResources.EditADSettingUI_optDelete
        Me.optDisable.Text = stringResources.EditADSettingUI_optDisable
        Me.chkADSyncWithDeletedUsers.Text = stringResources.EditADSettingUI_chkADSyncWithDeletedUsers
        Me.btnGetExtendedProperty.Text = stringResources.EditADSettingUI_btnGetExtendedProperty
        Me.chkActivateManualLDAPInput.Text = stringResources.EditADSettingUI_chkActivateManualLDAPInput

        ' Keeps the localized caption plus a " - " separator in _useFixedValue.
        Me._useFixedValue = stringResources.EditADSettingUI_cmbItemUseFixedValue + " - "
        Me._cmbNewADItemText = stringResources.EditADSettingUI_cmbNewADItemText
        Me._txtNewADText = stringResources.EditADSettingUI_txtNewADText

        Me.lblImportEvery.Text = stringResources.ImportTextFileSettingUI_lblImportEvery
        ' These positions are computed after the label texts above are set, so each control sits 5
        ' or 2 pixels right of its label's right edge.
        Me.dtpImportAtTime.Left = lblImportEvery.Right + 5
        Me.numTextInterval.Left = lblInterval.Right + 2
        Me.pbLdaprootpathinfo.Left = lblLdapRootPath.Right + 2
        Dim toolTipInfo As ToolTip = New ToolTip
        ' The tooltip shows the localized help text followed by a literal example root path on a
        ' new line.
        toolTipInfo.SetToolTip(pbLdaprootpathinfo, stringResources.EditADSettingUI_pbLdaprootpathText + Environment.NewLine + "DC=Domain,DC=Com")

        stringResources = Nothing

    End Sub

    ''' <summary>
    ''' Rebuilds the directory combo for the selected type and loads the global sync options into
    ''' their controls.
    ''' </summary>
    Private Sub FillADList()
        Try


            ' Paired with EndTimelyOperation in the Finally block, so even the early Return below
            ' ends the operation.
            ManagerApplication.Singleton.BeginTimelyOperation(False)

            Dim selectedType As DirectoryType = GetSelectedDirectoryType()

            If (selectedType Is Nothing) Then
                Return
            End If

            ' Local settings are saved each time the list is rebuilt.
            Dim saveLocalSetting As BsLocalSettingsSave = _
                New BsLocalSettingsSave(ManagerApplication.Singleton.LocalSettings)

            saveLocalSetting.Execute()

            Dim listAD As ADSettingList = _globalSettings.ADSList

            ' A fresh placeholder is created on every call, so an older placeholder held in
            ' _currentAD is not the same object as the new one.
            _newADSetting = New ADSetting(_cmbNewADItemText)

            cbADList.Items.Clear()
            ' DisplayMember names the property shown for each item; FindStringExact below matches
            ' against that shown text.
            cbADList.DisplayMember = "Adname"
            cbADList.Items.Add(_newADSetting)


            For Each ADitem As ADSetting In listAD
                ' Only entries whose DirectoryType equals the selected type are listed; each
                ' listed entry is marked Clean.
                If (ADitem.DirectoryType = selectedType.DirectoryType) Then
                    ADitem.State = ADSetting.StateType.Clean
                    cbADList.Items.Add(ADitem)
                End If
            Next

            If (_currentAD Is Nothing) Then
                ' With no current entry, index 0 selects the placeholder.
                cbADList.SelectedIndex = 0
            Else

                ' Selection is by name: a placeholder name matches index 0, and a name not found
                ' gives -1, which leaves no item selected.
                cbADList.SelectedIndex = cbADList.FindStringExact(_currentAD.ADname)

            End If

            Me.chkADSyncWithDeletedUsers.Checked = _globalSettings.IsEnableADSyncWithDeletedUsers
            Me.optDelete.Checked = _globalSettings.IsADSyncWithDelete
            Me.optDisable.Checked = _globalSettings.IsADSyncWithDisable
            ' The delete and disable options can only be changed when sync with deleted users is
            ' enabled.
            Me.optDelete.Enabled = _globalSettings.IsEnableADSyncWithDeletedUsers
            Me.optDisable.Enabled = _globalSettings.IsEnableADSyncWithDeletedUsers
            Me.dtpImportAtTime.Value = _globalSettings.ImportADAtTime

            ManagerApplication.Singleton.MainForm.UpdatePageInfo()
        Catch ex As Exception
            ' Any failure is shown in a message box and not rethrown.
            MessageBox.Show(ex.Message.ToString)
        Finally
            ManagerApplication.Singleton.EndTimelyOperation()
        End Try
    End Sub

    ''' <summary>
    ''' Copies _currentAD into the controls; _currentAD must not be Nothing.
    ''' </summary>
    Private Sub ShowObject()
        ' Is compares references, so only the placeholder object itself takes this branch, never a
        ' stored entry that shares its name.
        If (_currentAD Is _newADSetting) Then
            Me.txtADName.Text = _txtNewADText
            ' For Active Directory LDS the domain box starts empty; other types are prefilled with
            ' the current user's domain name.
            If GetSelectedDirectoryType.DirectoryType = SolveZo.BusinessObjects.DirectoryTypes.ActiveDirectoryLDS Then
                Me.txtDomainName.Text = String.Empty
            Else
                Me.txtDomainName.Text = Environment.UserDomainName
            End If
        Else
            Me.txtADName.Text = _currentAD.ADname
            Me.txtDomainName.Text = _currentAD.DomainName
        End If

        ' The port is shown as text through CStr.
        Me.txtDomainPort.Text = CStr(_currentAD.DomainPort)
        Me.numTextInterval.Value = _currentAD.Interval
        Me.chkIsAnonymous.Checked = _currentAD.IsAnonymous

        Me.txtUserName.Text = _currentAD.UserName
        Me.txtPassword.Text = _currentAD.Password

        Me.chkAddImportedUsersAsUsersOn.Checked = _currentAD.AddImportedUsersAsUsersOn

        ' Each item is cast to Group and the first whose ID.Number equals the stored group ID is
        ' selected; with no match the selection is left as it was.
        Dim obj As Object
        For Each obj In Me.cboAddAsImportedUsersGroup.Items
            Dim userGroup As Group = CType(obj, Group)
            If (userGroup.ID.Number = _currentAD.AddAsImportedUsersGroupID) Then
                Me.cboAddAsImportedUsersGroup.SelectedItem = userGroup
                Exit For
            End If
        Next

        ' Both OU lists are cleared before refilling, so entries from the previously shown setting
        ' do not remain.
        Me.lstAvailableOU.Items.Clear()
        For Each availableItem As DirectoryClass In _currentAD.AvailableOUList
            Me.lstAvailableOU.Items.Add(availableItem)
        Next


        Me.lstSelectedOU.Items.Clear()
        For Each selectedOUItem As DirectoryClass In _currentAD.OUList
            Me.lstSelectedOU.Items.Add(selectedOUItem)
        Next


        Me.chkSSLConnect.Checked = _currentAD.UseSSLConnect
        Me.txtLDAPRootPath.Text = _currentAD.LdapRootPath

    End Sub

End Class
