' Declares the controls and working fields of a Windows Forms dialog for importing host records
' from a web API, and it implements the ILocalizable interface from Alnovik.ApplicationFramework.
' A tab control divides the dialog into basic settings, filter settings and a host preview page.
' On the basic page, each destination field (full name, email, phone, cell phone, department,
' location, company, external id, user id) has a column-number combo box paired with a
' source-value text box. The filter page collects operand, field, condition and value entries into
' a grid. Because the class is partial, every other part of it shares these fields, including the
' HTTP request settings declared at the end.
Imports SolveZo.BusinessObjects
Imports SolveZo.Common
Imports System.io
Imports System.Web

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ImportHostfromWebSettingUI
    Inherits System.Windows.Forms.Form
    Implements Alnovik.ApplicationFramework.ILocalizable

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each Friend field is declared WithEvents, so a Handles clause anywhere in the partial class
    ''' can attach to its events.
    ''' </summary>
    Friend WithEvents pnlMain As Alnovik.ApplicationFramework.VisualPanel
    ''' <summary>
    ''' Its pages are tpBasicSettings, tpFilterSettings and tpViewHosts, which are declared below.
    ''' </summary>
    Friend WithEvents tcImportWebServiceApi As System.Windows.Forms.TabControl
    Friend WithEvents tpBasicSettings As System.Windows.Forms.TabPage
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents chkHandleDeletedUsers As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' RadioButtons switch each other off only when they share a parent container, so optDisable
    ''' and optDelete act as one choice only if they are placed together.
    ''' </summary>
    Friend WithEvents optDisable As System.Windows.Forms.RadioButton
    Friend WithEvents optDelete As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblExternalId As System.Windows.Forms.Label
    ''' <summary>
    ''' Each mapping row is a column combo box, a "map to" label and a source-value text box.
    ''' lblMapTo0 is declared with the external id row and lblMapTo8 with the user id row, so the
    ''' label numbers do not follow the field order.
    ''' </summary>
    Friend WithEvents cbExternalIdColumnNo As System.Windows.Forms.ComboBox
    Friend WithEvents lblMapTo0 As System.Windows.Forms.Label
    Friend WithEvents txtExternalIdSourceColumnValue As System.Windows.Forms.TextBox
    ''' <summary>
    ''' This is a separate control from cbFullNameColumnNo below, and each keeps its own selection.
    ''' </summary>
    Friend WithEvents cbFullNameExColumnNo As System.Windows.Forms.ComboBox
    Friend WithEvents lblCompany As System.Windows.Forms.Label
    Friend WithEvents lblLocation As System.Windows.Forms.Label
    Friend WithEvents lblDepartment As System.Windows.Forms.Label
    Friend WithEvents lblCellPhone As System.Windows.Forms.Label
    Friend WithEvents lblPhone As System.Windows.Forms.Label
    Friend WithEvents lblEmail As System.Windows.Forms.Label
    Friend WithEvents lblFullName As System.Windows.Forms.Label
    Friend WithEvents cbCompanyColumnNo As System.Windows.Forms.ComboBox
    Friend WithEvents cbLocationColumnNo As System.Windows.Forms.ComboBox
    Friend WithEvents cbDepartmentColumnNo As System.Windows.Forms.ComboBox
    Friend WithEvents cbCellPhoneColumnNo As System.Windows.Forms.ComboBox
    Friend WithEvents cbPhoneColumnNo As System.Windows.Forms.ComboBox
    Friend WithEvents cbEmailColumnNo As System.Windows.Forms.ComboBox
    Friend WithEvents cbFullNameColumnNo As System.Windows.Forms.ComboBox
    Friend WithEvents lblMapTo7 As System.Windows.Forms.Label
    Friend WithEvents lblMapTo6 As System.Windows.Forms.Label
    Friend WithEvents lblMapTo5 As System.Windows.Forms.Label
    Friend WithEvents lblMapTo4 As System.Windows.Forms.Label
    Friend WithEvents lblMapTo3 As System.Windows.Forms.Label
    Friend WithEvents lblMapTo2 As System.Windows.Forms.Label
    Friend WithEvents txtCompanySourceColumnValue As System.Windows.Forms.TextBox
    Friend WithEvents txtLocationSourceColumnValue As System.Windows.Forms.TextBox
    Friend WithEvents txtDepartmentSourceColumnValue As System.Windows.Forms.TextBox
    Friend WithEvents txtCellPhoneSourceColumnValue As System.Windows.Forms.TextBox
    Friend WithEvents txtPhoneSourceColumnValue As System.Windows.Forms.TextBox
    Friend WithEvents txtEmailSourceColumnValue As System.Windows.Forms.TextBox
    Friend WithEvents txtFullNameSourceColumnValue As System.Windows.Forms.TextBox
    Friend WithEvents lblDestinationField As System.Windows.Forms.Label
    Friend WithEvents lblMapTo1 As System.Windows.Forms.Label
    Friend WithEvents lblMapFields As System.Windows.Forms.Label
    Friend WithEvents lblColumnNumber As System.Windows.Forms.Label
    Friend WithEvents lblSourceColumnValues As System.Windows.Forms.Label
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents btnGetColumns As System.Windows.Forms.Button
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents btnImportNow As System.Windows.Forms.Button
    Friend WithEvents tpFilterSettings As System.Windows.Forms.TabPage
    ''' <summary>
    ''' The operand, field name, condition and value inputs on the filter page correspond one-to-one
    ''' to the four grid columns declared below.
    ''' </summary>
    Friend WithEvents cbOperand As System.Windows.Forms.ComboBox
    Friend WithEvents lblOperand As System.Windows.Forms.Label
    Friend WithEvents pnlFilterList As System.Windows.Forms.Panel
    ''' <summary>
    ''' The grid has four text-box columns, ColOperand, ColFiledName, ColCondition and ColValue, so
    ''' every filter row holds its parts as text.
    ''' </summary>
    Friend WithEvents dgvFilterCondition As System.Windows.Forms.DataGridView
    Friend WithEvents ColOperand As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColFiledName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColCondition As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColValue As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents tlsList As System.Windows.Forms.ToolStrip
    ''' <summary>
    ''' This button sits on the tlsList tool strip beside the filter grid, apart from btnAdd.
    ''' </summary>
    Friend WithEvents tsbDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents txtValue As System.Windows.Forms.TextBox
    Friend WithEvents cbCondition As System.Windows.Forms.ComboBox
    Friend WithEvents cbFieldName As System.Windows.Forms.ComboBox
    Friend WithEvents lblValue As System.Windows.Forms.Label
    Friend WithEvents lblCondition As System.Windows.Forms.Label
    Friend WithEvents lblFieldName As System.Windows.Forms.Label
    Friend WithEvents lblFilterSettings As System.Windows.Forms.Label
    Friend WithEvents lblSelectFilterSettings As System.Windows.Forms.Label
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents tpViewHosts As System.Windows.Forms.TabPage
    ''' <summary>
    ''' The host preview list has seven column headers, and none of them is for external id or user
    ''' id, so those two mapped values have no column here.
    ''' </summary>
    Friend WithEvents lvwHosts As System.Windows.Forms.ListView
    Friend WithEvents colName As System.Windows.Forms.ColumnHeader
    Friend WithEvents colDepartment As System.Windows.Forms.ColumnHeader
    Friend WithEvents colLocation As System.Windows.Forms.ColumnHeader
    Friend WithEvents colPhone As System.Windows.Forms.ColumnHeader
    Friend WithEvents colEmail As System.Windows.Forms.ColumnHeader
    Friend WithEvents colCompany As System.Windows.Forms.ColumnHeader
    Friend WithEvents colCellPhone As System.Windows.Forms.ColumnHeader
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents picIcon As System.Windows.Forms.PictureBox
    Friend WithEvents lblInfoTextHeader As System.Windows.Forms.Label
    Friend WithEvents lblInfoText As System.Windows.Forms.Label
    ''' <summary>
    ''' The web API address is typed as free text, and these declarations place no URL format rule
    ''' on it.
    ''' </summary>
    Friend WithEvents txtWebApiUrl As System.Windows.Forms.TextBox
    Friend WithEvents btnEdit As System.Windows.Forms.Button
    Friend WithEvents pnlOptions As Alnovik.ApplicationFramework.VisualPanel
    Friend WithEvents btnClearAll As System.Windows.Forms.Button
    Friend WithEvents btnUpdate As System.Windows.Forms.Button
    Friend WithEvents btnSaveNClose As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lblImportEvery As System.Windows.Forms.Label
    ''' <summary>
    ''' A NumericUpDown holds a Decimal limited by its Minimum and Maximum, which default to 0 and
    ''' 100 unless they are set.
    ''' </summary>
    Friend WithEvents numInterval As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblInterval As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents lblUserId As System.Windows.Forms.Label
    Friend WithEvents cbUserIdColumnNo As System.Windows.Forms.ComboBox
    Friend WithEvents lblMapTo8 As System.Windows.Forms.Label
    Friend WithEvents txtUserIdSourceColumnValue As System.Windows.Forms.TextBox
    ''' <summary>
    ''' This combo box is declared next to chkAddImportedUsersAsUsersOn and its label, so the three
    ''' form one setting row.
    ''' </summary>
    Friend WithEvents cboAddAsImportedUsersGroup As System.Windows.Forms.ComboBox
    Friend WithEvents lblAddImportedUsersAsUsers As System.Windows.Forms.Label
    Friend WithEvents chkAddImportedUsersAsUsersOn As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Value is always a full DateTime, so any use of it as a time of day has to ignore the date
    ''' part.
    ''' </summary>
    Friend WithEvents dtpImportAtTime As System.Windows.Forms.DateTimePicker

#Region "Variables"

    ''' <summary>
    ''' The global settings object is held at form level rather than passed to each method, so every
    ''' member of the partial class can reach it.
    ''' </summary>
    Private _globalSettings As SolveZo.BusinessObjects.SolveZoGlobalSettings


    ''' <summary>
    ''' These private strings stay Nothing until some code assigns them, and any code that reads one
    ''' first must allow for that.
    ''' </summary>
    Private _httpDefaultSetting As String
    Private _httpUsername As String
    Private _httpPassword As String
    Private _httpRequest As String
    Private _httpMethod As String
    Private _httpContentType As String
    Private _httpCharset As String
    ''' <summary>
    ''' Unlike the private strings, these two enum fields are Public, so code outside the form can
    ''' read and set them directly. Until they are assigned, each holds the value zero of its enum
    ''' type from SMSMailSettings.
    ''' </summary>
    Public _httpPAuthorizationType As SMSMailSettings.HTTPAuthorizationTypes
    Public _httpBodyType As SMSMailSettings.HTTPBodyTypes

#End Region

End Class
