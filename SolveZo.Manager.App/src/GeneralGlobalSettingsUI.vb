Imports SolveZo.BusinessServices
Imports SolveZo.BusinessObjects
Imports System.ComponentModel
Imports Alnovik.Common
Imports Alnovik.BusinessServices
Imports Alnovik.ApplicationFramework
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports SolveZo.Common
Imports System.Net.Mail

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class GeneralGlobalSettingsUI
    Inherits GlobalSettingsPageBase

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declares the controls of a general global settings page. The class is partial, derives from
    ''' GlobalSettingsPageBase, and ends with two private setting-object properties. Every control
    ''' field is declared Friend WithEvents, so code anywhere in the same assembly can reach it. Any
    ''' method of this class with a Handles clause naming a field is attached to whichever control
    ''' that field currently holds. Assigning a new control to a field moves those handlers to the
    ''' new control, and the old one no longer has them.
    ''' </summary>
    Friend WithEvents chkTelephone As System.Windows.Forms.CheckBox
    Friend WithEvents lblMandatory As System.Windows.Forms.Label
    Friend WithEvents lblControl As System.Windows.Forms.Label
    Friend WithEvents lblLocation As System.Windows.Forms.Label
    Friend WithEvents lblDepartment As System.Windows.Forms.Label
    Friend WithEvents lblDescription As System.Windows.Forms.Label
    Friend WithEvents lblEmail As System.Windows.Forms.Label
    Friend WithEvents lblCellPhone As System.Windows.Forms.Label
    Friend WithEvents lblTelephone As System.Windows.Forms.Label
    Friend WithEvents lblWebPrebookSettDescription As System.Windows.Forms.Label
    Friend WithEvents lblWebPrebookSett As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents chkAdminPassword As System.Windows.Forms.CheckBox
    Friend WithEvents chkIsWebControlExpanded As System.Windows.Forms.CheckBox
    Friend WithEvents lblVisitorPrefixHeader As System.Windows.Forms.Label
    ''' <summary>
    ''' DateTimePicker.Value always carries a full date and time, even when the control shows only
    ''' the time. Code that compares only the time of day has to take the TimeOfDay part.
    ''' </summary>
    Friend WithEvents dtpAutoLogoutAtTime As System.Windows.Forms.DateTimePicker
    ''' <summary>
    ''' A RadioButton with AutoCheck on clears the other radio buttons in the same parent container
    ''' when it is checked. The container each radio button is placed in therefore decides which of
    ''' them exclude one another.
    ''' </summary>
    Friend WithEvents radHideVisitor As System.Windows.Forms.RadioButton
    Friend WithEvents lblKioskCacheRefreshSeconds As System.Windows.Forms.Label
    ''' <summary>
    ''' NumericUpDown.Value is a Decimal kept between Minimum and Maximum. Assigning a value outside
    ''' that range in code throws ArgumentOutOfRangeException, so a stored setting loaded into this
    ''' control has to fit the configured range.
    ''' </summary>
    Friend WithEvents numKioskCacheRefreshSeconds As System.Windows.Forms.NumericUpDown
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents lblVisitorIDformatExample As System.Windows.Forms.Label
    ''' <summary>
    ''' Value comes back as a Decimal, so storing it in an Integer setting needs an explicit
    ''' conversion under Option Strict.
    ''' </summary>
    Friend WithEvents numVisitorIdFormat As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtVisitorPrefix As System.Windows.Forms.TextBox
    Friend WithEvents lblVisitorIDFormat As System.Windows.Forms.Label
    Friend WithEvents lblVisitorPrefixLabel As System.Windows.Forms.Label
    Friend WithEvents rbVisitorWillOnlyBeMatchedWithPrebookedVisitorsNoNewRegistration As System.Windows.Forms.RadioButton
    Friend WithEvents rbDoNotShowPrebookedDropdownSuggestFromPrebookedAtExactMatch As System.Windows.Forms.RadioButton
    Friend WithEvents chkNotValidWebPrebookedVisitors As System.Windows.Forms.CheckBox
    Friend WithEvents chkNotValidManagerPrebookedVisitors As System.Windows.Forms.CheckBox
    Friend WithEvents chkIDNumberIsMandatory As System.Windows.Forms.CheckBox
    Friend WithEvents chkIDNumber As System.Windows.Forms.CheckBox
    Friend WithEvents lblIDNumber As System.Windows.Forms.Label
    Friend WithEvents chkCitizenshipIsMandatory As System.Windows.Forms.CheckBox
    Friend WithEvents chkCitizenship As System.Windows.Forms.CheckBox
    Friend WithEvents lblCitizenship As System.Windows.Forms.Label
    Friend WithEvents chkAutoFillHostAtWeb As System.Windows.Forms.CheckBox
    Friend WithEvents chkAutoFillVisitorAndCompanyAtWeb As System.Windows.Forms.CheckBox
    Friend WithEvents lblImportHostSettingsInfo As System.Windows.Forms.Label
    Friend WithEvents lblImportHostSettings As System.Windows.Forms.Label
    Friend WithEvents btnImportTextFileSettings As System.Windows.Forms.Button
    Friend WithEvents btnADSettings As System.Windows.Forms.Button
    Friend WithEvents chkShowImportVisitorsAtWeb As System.Windows.Forms.CheckBox
    Friend WithEvents btnSQLServerSettings As System.Windows.Forms.Button
    Friend WithEvents chkActivateLogonFormAtPrebookScreenAtWeb As System.Windows.Forms.CheckBox
    Friend WithEvents chkAddNewPictureAtPrebookWeb As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' A Panel is its own parent container for radio buttons. The radio buttons placed inside it
    ''' form an exclusive group apart from those outside it.
    ''' </summary>
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents radActivateADLightLogonAtPrebookWeb As System.Windows.Forms.RadioButton
    Friend WithEvents radActivateAutoLogonWindowsAuthenticationAtPrebookScreenAtWeb As System.Windows.Forms.RadioButton
    Friend WithEvents chkActivateMultipleLoginFromSameCompanyAtPrebookWeb As System.Windows.Forms.CheckBox
    Friend WithEvents chkActivateHideVisitorOnlyShowInManagerAtPrebookWeb As System.Windows.Forms.CheckBox
    Friend WithEvents chkDoNotLoginVisitorIfPrebookedBadgeIsPrinted As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' SelectedItem is Nothing and SelectedIndex is -1 while no entry is chosen, including when the
    ''' list is empty. Code reading the chosen language has to handle that case.
    ''' </summary>
    Friend WithEvents cmbLanguage As System.Windows.Forms.ComboBox
    Friend WithEvents chkAllowUserToAddNewHostFromPrebookOnlyWeb As System.Windows.Forms.CheckBox
    Friend WithEvents lblDefaultLanguage As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents btnSupplierModelEdit As System.Windows.Forms.Button
    Friend WithEvents cmbPassageSystemModelType As System.Windows.Forms.ComboBox
    Friend WithEvents chkPassageSystemIntegrationOn As System.Windows.Forms.CheckBox
    Friend WithEvents lblPassSysIntegration As System.Windows.Forms.Label
    Friend WithEvents chkCarRegistrationNoIsMandatory As System.Windows.Forms.CheckBox
    Friend WithEvents chkCarRegistrationNo As System.Windows.Forms.CheckBox
    Friend WithEvents lblCarRegistrationNo As System.Windows.Forms.Label
    Friend WithEvents chkVisitorsCanNotLogInAgainAfterLoggingOut As System.Windows.Forms.CheckBox
    Friend WithEvents btnImportWebApiSettings As System.Windows.Forms.Button
    Friend WithEvents chkTempraryOut As System.Windows.Forms.CheckBox
    Friend WithEvents btnImportWebApiAzure As System.Windows.Forms.Button
    Friend WithEvents lblAutoLogoutVisitorAddValidToTimeMinute As System.Windows.Forms.Label
    Friend WithEvents numAutoLogoutVisitorAddValidToTimeMinute As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblAutoLogoutVisitorAddValidToTimeHours As System.Windows.Forms.Label
    Friend WithEvents numAutoLogoutVisitorAddValidToTimeHours As System.Windows.Forms.NumericUpDown
    ''' <summary>
    ''' Changing Checked raises CheckedChanged whether the user or code makes the change. Handlers
    ''' on these check boxes therefore also run while stored settings are written into them.
    ''' </summary>
    Friend WithEvents chkAutoLogoutVisitorAddValidToTime As System.Windows.Forms.CheckBox
    Friend WithEvents dtpAutoLogoutStaffAtTime As System.Windows.Forms.DateTimePicker
    Friend WithEvents rbAutoLogoutStaff As System.Windows.Forms.RadioButton
    Friend WithEvents chkAccessGroupVisitor As System.Windows.Forms.CheckBox
    Friend WithEvents lblHostFilter As System.Windows.Forms.Label
    Friend WithEvents btnHostFilter As System.Windows.Forms.Button
    Friend WithEvents lblSyncFromPC As System.Windows.Forms.Label
    ''' <summary>
    ''' If DropDownStyle allows typing, Text can hold a name that is not in Items, so Text and
    ''' SelectedItem may disagree.
    ''' </summary>
    Friend WithEvents cmbPcName As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' Setting Value in code to a different number raises ValueChanged just as a user edit does, so
    ''' a handler on it also runs when a stored value is loaded.
    ''' </summary>
    Friend WithEvents numPINFormat As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblPINformat As System.Windows.Forms.Label
    Friend WithEvents chkBookingIdformat As System.Windows.Forms.CheckBox
    Friend WithEvents btnSyncpc As System.Windows.Forms.Button
    Friend WithEvents btnLanguage As System.Windows.Forms.Button
    Friend WithEvents ChkADFSlogin As System.Windows.Forms.CheckBox

#Region "Private property"
    ''' <summary>
    ''' These auto-implemented properties start as Nothing and hold whatever setting object is last
    ''' assigned to them.
    ''' </summary>
    Private Property _RcoRCardM5Setting As RCOSetting
    ''' <summary>
    ''' Because it is Private, this property and the one above can be reached only from code inside
    ''' this class, across all its partial parts. Derived pages and other forms cannot reach them.
    ''' </summary>
    Private Property _ArxSetting As ARXSetting
#End Region

End Class
