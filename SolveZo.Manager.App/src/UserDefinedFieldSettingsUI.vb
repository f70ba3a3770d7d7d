Imports System.ComponentModel
Imports SolveZo.BusinessObjects
Imports Alnovik.BusinessServices
Imports SolveZo.Common
Imports System.Web

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class UserDefinedFieldSettingsUI
    Inherits GlobalSettingsPageBase

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The four clear-field check boxes, like every control declared WithEvents here, can have
    ''' their events bound by a Handles clause anywhere in this partial class, and assigning a new
    ''' control to the field moves those handlers to it.
    ''' </summary>
    Friend WithEvents chkClearFieldC1 As System.Windows.Forms.CheckBox
    Friend WithEvents chkClearFieldA2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkClearFieldB2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkClearFieldC2 As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' This button is a VisualButton from Alnovik.ApplicationFramework, whereas the six
    ''' allowed-location buttons below are plain Windows Forms Buttons, so their properties and
    ''' events may differ.
    ''' </summary>
    Friend WithEvents btnVisitorExtraFields As Alnovik.ApplicationFramework.VisualButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Each standard visitor detail has a display check box, an IsMandatory check box and a label.
    ''' Add all three together when introducing another detail.
    ''' </summary>
    Friend WithEvents chkVisitorLocationIsMandatory As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' The location detail's triple is this display box, the IsMandatory box above it and
    ''' lblVisitorLocation further down.
    ''' </summary>
    Friend WithEvents chkVisitorLocation As System.Windows.Forms.CheckBox
    Friend WithEvents chkVisitorDepartmentIsMandatory As System.Windows.Forms.CheckBox
    Friend WithEvents chkVisitorDepartment As System.Windows.Forms.CheckBox
    Friend WithEvents chkVisitorDescriptionIsMandatory As System.Windows.Forms.CheckBox
    Friend WithEvents chkVisitorDescription As System.Windows.Forms.CheckBox
    Friend WithEvents chkVisitorEmailIsMandatory As System.Windows.Forms.CheckBox
    Friend WithEvents chkVisitorEmail As System.Windows.Forms.CheckBox
    Friend WithEvents chkVisitorCellPhoneIsMandatory As System.Windows.Forms.CheckBox
    Friend WithEvents chkVisitorCellPhone As System.Windows.Forms.CheckBox
    Friend WithEvents chkVisitorTelephoneIsMandatory As System.Windows.Forms.CheckBox
    Friend WithEvents chkVisitorTelephone As System.Windows.Forms.CheckBox
    Friend WithEvents lblMandatory As System.Windows.Forms.Label
    Friend WithEvents lblControl As System.Windows.Forms.Label
    Friend WithEvents lblVisitorLocation As System.Windows.Forms.Label
    Friend WithEvents lblVisitorDepartment As System.Windows.Forms.Label
    Friend WithEvents lblVisitorDescription As System.Windows.Forms.Label
    Friend WithEvents lblVisitorEmail As System.Windows.Forms.Label
    Friend WithEvents lblVisitorCellPhone As System.Windows.Forms.Label
    Friend WithEvents lblVisitorTelephone As System.Windows.Forms.Label
    Friend WithEvents lblKioskSettingDescription As System.Windows.Forms.Label
    Friend WithEvents lblKioskSetting As System.Windows.Forms.Label
    ''' <summary>
    ''' The ID number pair has no label named after the detail, unlike location, department,
    ''' description, email, cell phone, telephone, citizenship and car registration; Label1 is the
    ''' generically named label declared with it.
    ''' </summary>
    Friend WithEvents chkVisitorIDNumberIsMandatory As System.Windows.Forms.CheckBox
    Friend WithEvents chkVisitorIDNumber As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    ''' <summary>
    ''' Citizenship and car registration below each follow the three-control pattern of IsMandatory
    ''' box, display box and label.
    ''' </summary>
    Friend WithEvents chkVisitorCitizenshipIsMandatory As System.Windows.Forms.CheckBox
    Friend WithEvents chkVisitorCitizenship As System.Windows.Forms.CheckBox
    Friend WithEvents lblVisitorCitizenship As System.Windows.Forms.Label
    Friend WithEvents chkVisitorCarRegistrationNoIsMandatory As System.Windows.Forms.CheckBox
    Friend WithEvents chkVisitorCarRegistrationNo As System.Windows.Forms.CheckBox
    Friend WithEvents lblVisitorCarRegistrationNo As System.Windows.Forms.Label
    ''' <summary>
    ''' There is one allowed-location button for each of the three user-defined text fields and each
    ''' of the three user-defined list fields, and the numbers 1 to 3 match those in the private
    ''' members.
    ''' </summary>
    Friend WithEvents btnUserDefinedtextField1AllowedLocation As System.Windows.Forms.Button
    Friend WithEvents btnUserDefinedtextField2AllowedLocation As System.Windows.Forms.Button
    Friend WithEvents btnUserDefinedtextField3AllowedLocation As System.Windows.Forms.Button
    Friend WithEvents btnUserDefinedListField1AllowedLocation As System.Windows.Forms.Button
    Friend WithEvents btnUserDefinedListField2AllowedLocation As System.Windows.Forms.Button
    Friend WithEvents btnUserDefinedListField3AllowedLocation As System.Windows.Forms.Button
    ''' <summary>
    ''' The output and input mask text boxes are paired with lblOutput and lblInputMask below.
    ''' </summary>
    Friend WithEvents txtOutput As System.Windows.Forms.TextBox
    Friend WithEvents txtInputMask As System.Windows.Forms.TextBox
    Friend WithEvents lblOutput As System.Windows.Forms.Label
    Friend WithEvents lblInputMask As System.Windows.Forms.Label

#Region " Private Members "

    ''' <summary>
    ''' There is one UserDefinedList per user-defined list field, numbered as the list buttons are,
    ''' and each stays Nothing until assigned.
    ''' </summary>
    Private _currentList1 As UserDefinedList
    Private _currentList2 As UserDefinedList
    Private _currentList3 As UserDefinedList
    ''' <summary>
    ''' In this form of declaration every name takes the trailing As type, so all three are String
    ''' and start as Nothing.
    ''' </summary>
    Private _oldtxtf1name, _oldtxtf2name, _oldtxtf3name As String
    ''' <summary>
    ''' These hold the list fields' names, matching the text field names above; in Visual Basic an =
    ''' comparison treats Nothing as equal to an empty String, so an unset name compares equal to
    ''' "".
    ''' </summary>
    Private _oldlstf1name, _oldlstf2name, _oldlstf3name As String
    ''' <summary>
    ''' All six names on this line and the next are Boolean and start as False.
    ''' </summary>
    Private _oldchktxtf1name, _oldchktxtf2name, _oldchktxtf3name As Boolean
    ''' <summary>
    ''' These flags are the list-field counterparts of the text-field flags on the line above,
    ''' numbered 1 to 3 like the list buttons and _currentList fields.
    ''' </summary>
    Private _oldchklstf1name, _oldchklstf2name, _oldchklstf3name As Boolean

#End Region
End Class
