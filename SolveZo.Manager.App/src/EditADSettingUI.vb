' Declares the designer half of a Windows Forms dialog that implements ILocalizable: its control
' fields, a few private state fields and the disposal override. Controls are declared WithEvents
' so handlers can bind to them through Handles clauses. Disposal releases the designer's component
' container before the base form disposes itself.
Imports SolveZo.BusinessServices
Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessObjects.Search
Imports SolveZo.Common
Imports Alnovik.BusinessServices
Imports Alnovik.ApplicationFramework

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class EditADSettingUI
    Inherits System.Windows.Forms.Form
    Implements ILocalizable

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these fields are WithEvents, assigning a new control to one detaches Handles-bound
    ''' handlers from the old instance and attaches them to the new one.
    ''' </summary>
    Friend WithEvents lblDirectoryType As System.Windows.Forms.Label
    Friend WithEvents txtDomainPort As System.Windows.Forms.TextBox
    Friend WithEvents lblDomainPort As System.Windows.Forms.Label
    Friend WithEvents btnCompany As System.Windows.Forms.Button
    Friend WithEvents btnLocation As System.Windows.Forms.Button
    Friend WithEvents btnDepartment As System.Windows.Forms.Button
    Friend WithEvents cbHostImage As System.Windows.Forms.ComboBox
    Friend WithEvents lblHostImage As System.Windows.Forms.Label
    Friend WithEvents cbHostUserID As System.Windows.Forms.ComboBox
    Friend WithEvents lblHostUserID As System.Windows.Forms.Label
    Friend WithEvents lnkAddLdapRoot As System.Windows.Forms.LinkLabel
    Friend WithEvents pnlManualLDAPInput As System.Windows.Forms.Panel
    Friend WithEvents txtOU As System.Windows.Forms.TextBox
    Friend WithEvents lblLine As System.Windows.Forms.Label
    Friend WithEvents btnAddOU As System.Windows.Forms.Button
    Friend WithEvents chkActivateManualLDAPInput As System.Windows.Forms.CheckBox
    Friend WithEvents btnLoadAvailableOU As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chkAddImportedUsersAsUsersOn As System.Windows.Forms.CheckBox
    Friend WithEvents cboAddAsImportedUsersGroup As System.Windows.Forms.ComboBox
    Friend WithEvents lblAddImportedUsersAsUsers As System.Windows.Forms.Label
    Friend WithEvents chkSSLConnect As System.Windows.Forms.CheckBox
    Friend WithEvents txtLDAPRootPath As System.Windows.Forms.TextBox
    Friend WithEvents lblLdapRootPath As System.Windows.Forms.Label
    Friend WithEvents pbLdaprootpathinfo As System.Windows.Forms.PictureBox
    Friend WithEvents dtpImportAtTime As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblImportEvery As System.Windows.Forms.Label

#Region " Private Members "
    ''' <summary>
    ''' Reference-type fields start as Nothing, so any code that reads them must allow for that
    ''' until they are assigned.
    ''' </summary>
    Private _globalSettings As SolveZoGlobalSettings
    Private _currentAD As ADSetting

    Private _useFixedValue As String

    Private _newADSetting As ADSetting

#End Region

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure the base form is still disposed even if disposing the component
        ' container throws.
        Try
            ' Components are released only on an explicit Dispose call; on the finalizer path they
            ' may already be finalized. The null check covers a form whose container was never
            ' created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The base Dispose releases the form's window handle and its child controls.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
