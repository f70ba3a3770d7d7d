' Dialog form that edits the settings for importing hosts from a SQL database, seeded from the
' global settings passed to its constructor. The constructor keeps those settings and their SQL
' import setting, then sizes the form to the screen. On Load the form starts a background worker,
' localizes the captions, fills the group, operand and field lists and finally shows the stored
' settings. Localize takes all of its text from the application's shared string table and reuses
' many strings from the text-file import screen.
Option Explicit On
Option Strict On
Option Infer On

Imports System.ComponentModel
Imports SolveZo.BusinessObjects
Imports SolveZo.Common
Imports Alnovik.ApplicationFramework
Imports System.Windows.Forms

Partial Public Class ImportHostFromSQLSettingUI
    Inherits System.Windows.Forms.Form
    Implements ILocalizable

#Region "Properties"
    ''' <summary>
    ''' Filled in the constructor from the global settings' ImportHostSQLSetting; it is Nothing
    ''' until the constructor runs.
    ''' </summary>
    Public Property _importHostSqlSetting As ImportHostSqlSetting = Nothing
    Private _serverList As List(Of String) = New List(Of String)
    Dim _sqlQuery As String = String.Empty
    Private _dt As DataTable = New DataTable
    ''' <summary>
    ''' Localized caption for a select-group combo item; it stays empty until Localize runs during
    ''' Load.
    ''' </summary>
    Private _cmbSelectGroupItemText As String = String.Empty
#End Region

#Region "Constructor"
    Public Sub New( _
  ByVal globalSettings As SolveZoGlobalSettings)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' The settings object is stored first because the next line reads the SQL import setting
        ' from this stored field.
        _globalSettings = globalSettings
        _importHostSqlSetting = _globalSettings.ImportHostSQLSetting
        ' Fits the form to the primary screen with 100 pixels to spare; on a 1080-pixel-high
        ' screen the form becomes 980 pixels high.
        Me.Height = My.Computer.Screen.Bounds.Height - 100

    End Sub

#End Region

#Region "Handles"
    Private Sub ImportTextFileSettingUI_Load( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs) _
        Handles MyBase.Load

        ' Placeholder shown in the server list while the background worker runs; it is added
        ' before the worker starts so the combo is not empty in the meantime.
        cmbServer.Items.Add("Loading...")
        ' RunWorkerAsync returns at once, so the remaining Load steps run on the UI thread while
        ' the worker is still busy.
        BackgroundWorker1.RunWorkerAsync()
        ' Localize comes before the fill methods and ShowObject, so _cmbSelectGroupItemText and
        ' every caption already hold their localized text when those run.
        Localize()
        FillGroups(cboAddAsImportedUsersGroup)
        FillOperand()
        FillFields()

        ' Runs after the group, operand and field lists are filled, so the stored settings are
        ' shown against populated controls.
        ShowObject()

    End Sub
#End Region

#Region "Methods"
    Public Sub Localize() Implements ILocalizable.Localize

        ' Every caption below comes from this one shared string table, and many keys belong to the
        ' text-file and AD setting screens, so changing those strings also changes this form.
        Dim stringTable As ManagerStringTable = _
            ManagerApplication.Singleton.Resources.Strings

        Me.Text = stringTable.ImportHostFromSQLSettingUI_Text

        Me.lblInfoTextHeader.Text = stringTable.ImportHostFromSQLSettingUI_lblInfoTextHeader
        Me.lblInfoText.Text = stringTable.ImportHostFromSQLSettingUI_lblInfoText
        '*************************

        Me.tpBasicSettings.Text = _
            stringTable.ImportTextFileSettingUI_tpBasicSettings

        Me.tpFilterSettings.Text = _
           stringTable.ImportTextFileSettingUI_tpFilterSettings

        Me.tpViewHosts.Text = _
           stringTable.ImportTextFileSettingUI_tpViewHosts

        Me.lblDatabaseServerInfo.Text = stringTable.ImportHostFromSQLSettingUI_lblDatabaseServerInfo
        Me.radSqlAuthentication.Text = stringTable.ImportHostFromSQLSettingUI_radSqlAuthentication
        Me.lblDatabase.Text = stringTable.ImportHostFromSQLSettingUI_lblDatabase
        Me.lblDatabaseTable.Text = stringTable.ImportHostFromSQLSettingUI_lblDatabaseTable
        Me.lblQueryInfo.Text = stringTable.ImportHostFromSQLSettingUI_lblQueryInfo
        Me.btnGetColumns.Text = stringTable.ImportHostFromSQLSettingUI_btnGetColumns
        Me.btnImportNow.Text = stringTable.ImportTextFileSettingUI_btnImportNow
        '**************************
        Me.lblImportEvery.Text = _
            stringTable.ImportTextFileSettingUI_lblImportEvery

        Me.lblInterval.Text = _
           stringTable.ImportTextFileSettingUI_lblInterval

        Me.lblMapFields.Text = _
            stringTable.ImportTextFileSettingUI_lblMapFields

        Me.lblColumnNumber.Text = _
           stringTable.ImportTextFileSettingUI_lblColumnNumber

        Me.lblSourceColumnValues.Text = _
          stringTable.ImportTextFileSettingUI_lblSourceColumnValues

        Me.lblDestinationField.Text = _
           stringTable.ImportTextFileSettingUI_lblDestinationField

        ' All seven mapping arrows read the same lblMapTo string.
        Me.lblMapTo1.Text = _
            stringTable.ImportTextFileSettingUI_lblMapTo

        Me.lblMapTo2.Text = _
            stringTable.ImportTextFileSettingUI_lblMapTo

        Me.lblMapTo3.Text = _
            stringTable.ImportTextFileSettingUI_lblMapTo

        Me.lblMapTo4.Text = _
           stringTable.ImportTextFileSettingUI_lblMapTo

        Me.lblMapTo5.Text = _
           stringTable.ImportTextFileSettingUI_lblMapTo

        Me.lblMapTo6.Text = _
           stringTable.ImportTextFileSettingUI_lblMapTo

        Me.lblMapTo7.Text = _
           stringTable.ImportTextFileSettingUI_lblMapTo

        Me.lblFullName.Text = _
           stringTable.ImportTextFileSettingUI_FieldFullName

        Me.lblEmail.Text = _
           stringTable.ImportTextFileSettingUI_FieldEmail

        Me.lblPhone.Text = _
           stringTable.ImportTextFileSettingUI_FieldPhone

        Me.lblCellPhone.Text = _
           stringTable.ImportTextFileSettingUI_FieldCellPhone

        Me.lblDepartment.Text = _
          stringTable.ImportTextFileSettingUI_FieldDepartment

        Me.lblLocation.Text = _
          stringTable.ImportTextFileSettingUI_FieldLocation

        Me.lblCompany.Text = _
          stringTable.ImportTextFileSettingUI_FieldCompany

        Me.lblExternalId.Text = _
          stringTable.ImportTextFileSettingUI_FieldExternalId

        Me.lblSelectFilterSettings.Text = _
         stringTable.ImportTextFileSettingUI_lblSelectFilterSettings

        Me.lblFilterSettings.Text = _
          stringTable.ImportTextFileSettingUI_lblFilterSettings

        Me.lblOperand.Text = _
            stringTable.ImportTextFileSettingUI_lblOperand
        ' Each filter grid column header reuses the key of its matching filter label, so the label
        ' and the column read the same.
        Me.ColOperand.HeaderText = _
        stringTable.ImportTextFileSettingUI_lblOperand


        Me.lblFieldName.Text = _
           stringTable.ImportTextFileSettingUI_lblFieldName
        Me.ColFiledName.HeaderText = _
         stringTable.ImportTextFileSettingUI_lblFieldName

        Me.lblCondition.Text = _
           stringTable.ImportTextFileSettingUI_lblCondition
        Me.ColCondition.HeaderText = _
           stringTable.ImportTextFileSettingUI_lblCondition

        Me.lblValue.Text = _
           stringTable.ImportTextFileSettingUI_lblValue
        Me.ColValue.HeaderText = _
         stringTable.ImportTextFileSettingUI_lblValue

        Me.colName.Text = stringTable.HostListUI_colName
        Me.colDepartment.Text = stringTable.HostListUI_colDepartment
        Me.colLocation.Text = stringTable.HostListUI_colLocation
        Me.colPhone.Text = stringTable.HostListUI_colPhone
        Me.colEmail.Text = stringTable.HostListUI_colEmail
        Me.colCompany.Text = stringTable.HostListUI_colCompany
        Me.colCellPhone.Text = stringTable.HostListUI_colCellPhone
        '
        ' Localize the buttons.
        '

        Me.btnUpdate.Text = _
           stringTable.EditADSettingUI_btnUpdate
        ' ApplyMacros expands macros in the raw string before it becomes the button caption; the
        ' other captions are used as stored.
        Me.btnSaveNClose.Text = _
             stringTable.ApplyMacros( _
               stringTable.EditADSettingUI_btnSaveNCloase)


        Me.btnCancel.Text = _
           stringTable.ButtonCancel

        '**************************

        Me.chkHandleDeletedUsers.Text = stringTable.ImportHostFromSQLSettingUI_chkHandleDeletedUsers
        Me.optDelete.Text = stringTable.ImportHostFromSQLSettingUI_optDelete
        Me.optDisable.Text = stringTable.ImportHostFromSQLSettingUI_optDisable
        ' Kept in a field rather than shown on a control; it is set here, during Load, before
        ' FillGroups runs.
        Me._cmbSelectGroupItemText = stringTable.EditADSettingUI_cmbItem_SelectGroup
        'Setting location of Import at time control
        Me.dtpImportAtTime.Left = Me.lblImportEvery.Right + 5
        ' Clears only the local reference; the shared table itself is untouched.
        stringTable = Nothing
    End Sub
#End Region

End Class
