' Declares part of a Windows Forms dialog: text boxes, labels, combo boxes, a check box and two
' panels for messages, an identifier, a login token, its URL and a grant type. It also holds four
' display-name constants for setting presets, plus private fields for a data table and several
' settings and manager objects. Option Strict and Option Explicit require every conversion and
' variable declaration in the file to be explicit.
Option Strict On
Option Explicit On

#Region " Imports Statements "
Imports Alnovik.BusinessServices.BusinessServicesLocator
Imports SolveZo.BusinessServices
Imports SolveZo.BusinessObjects
Imports System.IO.Ports
Imports System.DirectoryServices.Protocols
#End Region

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class EditHTTPRequestUI
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend WithEvents lets any part of this partial class attach handlers to these controls
    ''' through Handles clauses.
    ''' </summary>
    Friend WithEvents chkCarRegistrationNo As System.Windows.Forms.CheckBox
    Friend WithEvents cmbUserDefinedFeild As System.Windows.Forms.ComboBox
    Friend WithEvents lblParkingUDF As System.Windows.Forms.Label
    Friend WithEvents txtUnSuccessmessage As System.Windows.Forms.TextBox
    Friend WithEvents txtParkingIdentifier As System.Windows.Forms.TextBox
    Friend WithEvents lblUnSuccessFullmessage As System.Windows.Forms.Label
    Friend WithEvents lblParkingIdentifier As System.Windows.Forms.Label
    Friend WithEvents txtSuccessMessage As System.Windows.Forms.TextBox
    Friend WithEvents lblSuccessMessage As System.Windows.Forms.Label
    Friend WithEvents pnlBearer As System.Windows.Forms.Panel
    Friend WithEvents txtLoginToken As System.Windows.Forms.TextBox
    Friend WithEvents lblLoginToken As System.Windows.Forms.Label
    Friend WithEvents txtLoginTokenURL As System.Windows.Forms.TextBox
    Friend WithEvents lblLoginTokenUrl As System.Windows.Forms.Label
    Friend WithEvents cmbGrantType As System.Windows.Forms.ComboBox
    Friend WithEvents lblGrantType As System.Windows.Forms.Label
    Friend WithEvents pnlAccessCards As System.Windows.Forms.Panel

#Region "const"
    ''' <summary>
    ''' A Const with no access modifier inside a class is Private, so these names are visible only
    ''' within EditHTTPRequestUI.
    ''' </summary>
    Const DEFAULT_SETTING_TELENOR_SMS_GET As String = "Telenor SMS (GET)"
    Const DEFAULT_SETTING_TELENOR_SMS_POST As String = "Telenor SMS (POST)"
    Const DEFAULT_SETTING_SOLVEZO_CLOUD_SERVICE_SMS_POST As String = "Cloud SMS Service"
    Const DEFAULT_SETTING_USER_DEFINED As String = "User Defined"
#End Region

    ''' <summary>
    ''' These fields have no initializers, so each starts as Nothing and must be assigned before its
    ''' members are used.
    ''' </summary>
    Private _accessgrouprightsdt As DataTable
    Private AccessGroupRights As AccessGroupRightsList
    Private _globalSettings As SolveZoGlobalSettings
    Private _importHostWebApiManager As ImportHostWebApiManager
    Private _rcoSetting As RCOSetting
    Private _ParkingSetting As ParkingSystemSetting
    Private _arxSetting As ARXSetting
End Class
