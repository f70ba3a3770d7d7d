' Sets up a Windows Forms dialog for web-based host import settings that runs in one of two modes,
' chosen by the string passed to the constructor. The constructor picks either the Azure or the
' plain settings object from the global settings. Load then localizes the controls, fills the
' lists, shows the stored values, runs the column fetch when a URL is present, and restores the
' "add imported users" check box and group. Localize switches the window title and header texts on
' the same mode string, so that string must be set before the form loads.
Imports SolveZo.BusinessObjects
Imports Alnovik.ApplicationFramework
Imports Alnovik.BusinessServices

Partial Public Class ImportHostfromWebSettingUI
    Inherits System.Windows.Forms.Form
    Implements ILocalizable

    ''' <summary>
    ''' Only one of these two properties is assigned by the constructor, depending on the mode
    ''' string. The other stays Nothing, so any code that reads them must branch on the same "Azure"
    ''' test.
    ''' </summary>
    Public Property _importHostWebSetting As BusinessObjects.ImportHostWebSetting = Nothing
    Public Property _importHostWebSettingAzure As BusinessObjects.ImportHostWebSettingAzure = Nothing
    ''' <summary>
    ''' Mode switch read by the constructor, Load and Localize. Only the value "Azure" selects the
    ''' Azure branch.
    ''' </summary>
    Private _Azuresettings As String = String.Empty
    Private _serverList As New List(Of String)
    Private _sqlQuery As String = String.Empty
    Private _dt As New DataTable()
    Private _httpResponse As String = String.Empty
    Private _httpprovidername As String = String.Empty
    Private _httpBasicAuthorizationUserName As String = String.Empty
    Private _httpBasicAuthorizationPassword As String = String.Empty
    Private _httpParameterList As New List(Of HTTPParameter)
    Private _httpBodyRowData As String = String.Empty
    Private _httpCompanyName As String = String.Empty
    Private IsSuccess As Boolean = True
    Private ErrorMessage As String = String.Empty
    Private SuccessMessage As String = String.Empty
    Private _httpTokenUrl As String = String.Empty
    Private _httpTokenClientId As String = String.Empty
    Private _httpTokenClientSecret As String = String.Empty
    Private GetColumn As Boolean = False
    Private _cmbSelectGroupItemText As String = String.Empty

    ''' <summary>
    ''' The optional argument defaults to an empty string, which selects the plain web settings. Any
    ''' value other than "Azure" does the same.
    ''' </summary>
    Public Sub New(ByVal globalSettings As SolveZo.BusinessObjects.SolveZoGlobalSettings, Optional Azuresetting As String = "")
        InitializeComponent()
        _globalSettings = globalSettings
        _Azuresettings = Azuresetting
        ' Takes the settings object straight from the global settings. Later edits to it therefore
        ' act on whatever object the global settings return here.
        If _Azuresettings = "Azure" Then
            Me._importHostWebSettingAzure = _globalSettings.ImportHostWEBSettingAzure
        Else
            _importHostWebSetting = _globalSettings.ImportHostWEBSetting
        End If
    End Sub

    ''' <summary>
    ''' The order matters. Localize must run before the lists are filled, and ShowObject must run
    ''' before the URL box is tested. Group selection comes last because it searches the combo's
    ''' items.
    ''' </summary>
    Private Sub ImportHostfromWebSettingUI_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Localize()
            FillOperand()
            FillFields()
            FillGroups(cboAddAsImportedUsersGroup)
            ShowObject()

            ' Column fetching is started only when the URL box holds text after ShowObject has
            ' run. An empty URL leaves the button as the designer set it.
            If Me.txtWebApiUrl.Text <> "" Then
                GetColumn = False
                Me.btnGetColumns.Visible = True
                Me.btnGetColumns.Enabled = True
                ' Calls the click handler directly, passing the load event's sender and arguments.
                Me.btnGetColumns_Click(sender, e)
                ' GetColumn is False only during the load-time handler call and becomes True once
                ' it returns. If the handler throws, the flag stays False and control jumps to the
                ' Catch block.
                GetColumn = True
            End If
            If _Azuresettings = "Azure" Then
                chkAddImportedUsersAsUsersOn.Checked = Me._importHostWebSettingAzure.AddImportedUsersAsUsersOn
                ' Selects the first combo item whose ID number equals the stored group ID. For
                ' example, a stored ID of 7 selects the first Group with ID.Number 7. If nothing
                ' matches, the combo keeps its current selection.
                For Each groupobj As Group In cboAddAsImportedUsersGroup.Items
                    If groupobj.ID.Number = _importHostWebSettingAzure.AddAsUserGroupID Then
                        cboAddAsImportedUsersGroup.SelectedItem = groupobj
                        Exit For
                    End If
                Next
            Else
                chkAddImportedUsersAsUsersOn.Checked = _importHostWebSetting.AddImportedUsersAsUsersOn
                For Each groupobj As Group In cboAddAsImportedUsersGroup.Items
                    If groupobj.ID.Number = _importHostWebSetting.AddAsUserGroupID Then
                        cboAddAsImportedUsersGroup.SelectedItem = groupobj
                        Exit For
                    End If
                Next
            End If

        Catch ex As Exception
            ' Any failure during Load is logged and swallowed, so the form still opens with
            ' whatever state was set before the exception.
            LogEvent.AddEventLog(Me, "Outer error:" + ex.Message(), "SolveZo", EventLogEntryType.Error, 0)
            Dim innermsg As String = String.Empty
            ' When the exception has no inner exception, reading its Message fails. This nested
            ' Try catches that failure and logs it instead of letting it leave the handler.
            Try
                LogEvent.AddEventLog(Me, ex.InnerException.Message(), "SolveZo", EventLogEntryType.FailureAudit, 0)
                innermsg = "Inner error:" + ex.InnerException.Message()
            Catch exc As Exception
                LogEvent.AddEventLog(Me, exc.Message(), "SolveZo", EventLogEntryType.Error, 0)
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Assigns display texts from the application's resource strings. Many labels reuse strings
    ''' from the text file, SQL and AD setting forms.
    ''' </summary>
    Public Sub Localize() Implements ILocalizable.Localize
        With ManagerApplication.Singleton.Resources.Strings
            ' Only the title and the two header labels depend on the mode. All texts below are the
            ' same in both modes.
            If _Azuresettings = "Azure" Then
                Me.Text = .ImportWebApiAzureSettingUI_EdithttprequestText
                Me.lblInfoTextHeader.Text = .ImportWebApiAzureSettingUI_EdithttprequestHeader
                Me.lblInfoText.Text = .ImportWebApiAzureSettingUI_EdithttprequestHeaderinfo
            Else
                Me.Text = .ImportWebApiSettingUI_Text
                Me.lblInfoTextHeader.Text = .ImportWebApiSettingUI_lblInfoTextHeader
                Me.lblInfoText.Text = .ImportWebApiSettingUI_lblInfoText
            End If
            Me.tpBasicSettings.Text = .ImportTextFileSettingUI_tpBasicSettings
            Me.tpFilterSettings.Text = .ImportTextFileSettingUI_tpFilterSettings
            Me.tpViewHosts.Text = .ImportTextFileSettingUI_tpViewHosts
            Me.btnEdit.Text = .ImportHostFromSQLSettingUI_btnEdit
            btnGetColumns.Text = .ImportHostFromSQLSettingUI_btnGetColumns
            Me.lblName.Text = .EditHTTPRequestUI_lblName
            Me.btnImportNow.Text = .ImportTextFileSettingUI_btnImportNow
            Me.lblImportEvery.Text = .ImportTextFileSettingUI_lblImportEvery
            Me.lblMapFields.Text = .ImportTextFileSettingUI_lblMapFields
            Me.lblColumnNumber.Text = .ImportTextFileSettingUI_lblColumnNumber
            Me.lblSourceColumnValues.Text = .ImportTextFileSettingUI_lblSourceColumnValues
            Me.lblDestinationField.Text = .ImportTextFileSettingUI_lblDestinationField
            Me.lblMapTo1.Text = .ImportTextFileSettingUI_lblMapTo
            Me.lblMapTo2.Text = .ImportTextFileSettingUI_lblMapTo
            Me.lblMapTo3.Text = .ImportTextFileSettingUI_lblMapTo
            Me.lblMapTo4.Text = .ImportTextFileSettingUI_lblMapTo
            Me.lblMapTo5.Text = .ImportTextFileSettingUI_lblMapTo
            Me.lblMapTo6.Text = .ImportTextFileSettingUI_lblMapTo
            Me.lblMapTo7.Text = .ImportTextFileSettingUI_lblMapTo
            Me.lblFullName.Text = .ImportTextFileSettingUI_FieldFullName
            Me.lblEmail.Text = .ImportTextFileSettingUI_FieldEmail
            Me.lblPhone.Text = .ImportTextFileSettingUI_FieldPhone
            Me.lblCellPhone.Text = .ImportTextFileSettingUI_FieldCellPhone
            Me.lblDepartment.Text = .ImportTextFileSettingUI_FieldDepartment
            Me.lblLocation.Text = .ImportTextFileSettingUI_FieldLocation
            Me.lblCompany.Text = .ImportTextFileSettingUI_FieldCompany
            Me.lblExternalId.Text = .ImportTextFileSettingUI_FieldExternalId
            Me.lblSelectFilterSettings.Text = .ImportTextFileSettingUI_lblSelectFilterSettings
            Me.lblFilterSettings.Text = .ImportTextFileSettingUI_lblFilterSettings
            Me.lblOperand.Text = .ImportTextFileSettingUI_lblOperand
            Me.ColOperand.HeaderText = .ImportTextFileSettingUI_lblOperand
            Me.lblFieldName.Text = .ImportTextFileSettingUI_lblFieldName
            Me.ColFiledName.HeaderText = .ImportTextFileSettingUI_lblFieldName
            Me.lblCondition.Text = .ImportTextFileSettingUI_lblCondition
            Me.ColCondition.HeaderText = .ImportTextFileSettingUI_lblCondition
            Me.lblValue.Text = .ImportTextFileSettingUI_lblValue
            Me.ColValue.HeaderText = .ImportTextFileSettingUI_lblValue
            Me.colName.Text = .HostListUI_colName
            Me.colDepartment.Text = .HostListUI_colDepartment
            Me.colLocation.Text = .HostListUI_colLocation
            Me.colPhone.Text = .HostListUI_colPhone
            Me.colEmail.Text = .HostListUI_colEmail
            Me.colCompany.Text = .HostListUI_colCompany
            Me.colCellPhone.Text = .HostListUI_colCellPhone
            Me.btnUpdate.Text = .EditADSettingUI_btnUpdate
            ' The Save and Close text goes through ApplyMacros before display, unlike the other
            ' texts.
            Me.btnSaveNClose.Text = .ApplyMacros(.EditADSettingUI_btnSaveNCloase)
            Me.btnCancel.Text = .ButtonCancel
            Me.chkHandleDeletedUsers.Text = .ImportWebApiSettingUI_chkADSyncWithDeletedUsers
            Me.optDelete.Text = .ImportHostFromSQLSettingUI_optDelete
            Me.optDisable.Text = .ImportHostFromSQLSettingUI_optDisable
            ' Kept in a field rather than shown on a control here.
            Me._cmbSelectGroupItemText = .EditADSettingUI_cmbItem_SelectGroup
            ' Placed after lblImportEvery's text is set, so the label's right edge at that point
            ' decides the picker's position. For example, a label ending at 120 puts the picker's
            ' left edge at 125.
            Me.dtpImportAtTime.Left = Me.lblImportEvery.Right + 5
        End With
    End Sub

End Class
