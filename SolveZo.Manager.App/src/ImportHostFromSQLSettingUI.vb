' Declares the controls of a Windows Forms dialog as one part of a partial class, with inputs for
' a SQL server, database, table and authentication, a grid of filter conditions, a list view with
' host columns, column-number mappings, deleted-user options and a time picker. Every control
' field is declared WithEvents, so handlers elsewhere in the class can bind with Handles clauses.
' A background worker and a global settings field are the only non-visual state held here.
Imports SolveZo.Manager
Imports SolveZo.Common
Imports SolveZo.BusinessObjects
Imports Alnovik.ApplicationFramework
Imports Alnovik.BusinessServices
Imports SolveZo.BusinessServices
Imports System.Data.SqlClient
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ImportHostFromSQLSettingUI
    Inherits System.Windows.Forms.Form
    Implements ILocalizable

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents tsbDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' The grid's four text columns, declared further down, give each filter row an operand, a
    ''' field name, a condition and a value.
    ''' </summary>
    Friend WithEvents dgvFilterCondition As System.Windows.Forms.DataGridView
    Friend WithEvents cbOperand As System.Windows.Forms.ComboBox
    Friend WithEvents lblOperand As System.Windows.Forms.Label
    Friend WithEvents tpViewHosts As System.Windows.Forms.TabPage
    Friend WithEvents lvwHosts As System.Windows.Forms.ListView
    Friend WithEvents colName As System.Windows.Forms.ColumnHeader
    Friend WithEvents colDepartment As System.Windows.Forms.ColumnHeader
    Friend WithEvents colLocation As System.Windows.Forms.ColumnHeader
    Friend WithEvents colPhone As System.Windows.Forms.ColumnHeader
    Friend WithEvents colEmail As System.Windows.Forms.ColumnHeader
    Friend WithEvents colCompany As System.Windows.Forms.ColumnHeader
    Friend WithEvents colCellPhone As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColOperand As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColFiledName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColCondition As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColValue As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents lblExternalId As System.Windows.Forms.Label
    ''' <summary>
    ''' The external id and the user id mappings each pair a column-number combo box with a label
    ''' and a text box for the source column value.
    ''' </summary>
    Friend WithEvents cbExternalIdColumnNo As System.Windows.Forms.ComboBox
    Friend WithEvents lblMapTo0 As System.Windows.Forms.Label
    Friend WithEvents txtExternalIdSourceColumnValue As System.Windows.Forms.TextBox
    Friend WithEvents cmbServer As System.Windows.Forms.ComboBox
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents txtUserName As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Only the SQL authentication radio button is declared here, alongside txtUserName and
    ''' txtPassword for its credentials.
    ''' </summary>
    Friend WithEvents radSqlAuthentication As System.Windows.Forms.RadioButton
    Friend WithEvents cmbTable As System.Windows.Forms.ComboBox
    Friend WithEvents lblDatabaseTable As System.Windows.Forms.Label
    Friend WithEvents cmbDatabase As System.Windows.Forms.ComboBox
    Friend WithEvents lblDatabase As System.Windows.Forms.Label
    Friend WithEvents btnSQLQuery As System.Windows.Forms.Button
    Friend WithEvents lblQueryInfo As System.Windows.Forms.Label
    ''' <summary>
    ''' Declared WithEvents, so DoWork, ProgressChanged and RunWorkerCompleted handlers can be
    ''' attached with Handles clauses.
    ''' </summary>
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents btnGetColumns As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Deleted users are governed by a check box plus two radio buttons, one for disabling and one
    ''' for deleting.
    ''' </summary>
    Friend WithEvents chkHandleDeletedUsers As System.Windows.Forms.CheckBox
    Friend WithEvents optDisable As System.Windows.Forms.RadioButton
    Friend WithEvents optDelete As System.Windows.Forms.RadioButton
    Friend WithEvents btnClearAll As System.Windows.Forms.Button
    Friend WithEvents cboAddAsImportedUsersGroup As System.Windows.Forms.ComboBox
    Friend WithEvents lblAddImportedUsersAsUsers As System.Windows.Forms.Label
    Friend WithEvents chkAddImportedUsersAsUsersOn As System.Windows.Forms.CheckBox
    Friend WithEvents lblUserId As System.Windows.Forms.Label
    Friend WithEvents cbUserIdColumnNo As System.Windows.Forms.ComboBox
    Friend WithEvents lblMapTo8 As System.Windows.Forms.Label
    Friend WithEvents txtUserIdSourceColumnValue As System.Windows.Forms.TextBox
    Friend WithEvents dtpImportAtTime As System.Windows.Forms.DateTimePicker

    ''' <summary>
    ''' A plain private field rather than a WithEvents control, so no event handlers can be bound to
    ''' it through Handles clauses.
    ''' </summary>
    Private _globalSettings As SolveZoGlobalSettings
End Class
