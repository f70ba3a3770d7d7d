' Declares the designer-managed controls of a Windows Forms user control for a kiosk location's
' visitor-screen settings. The settings cover host suggestion and limits, default host, web
' sign-in URL, staff and PIN modules, keyboards, prebook suggestions, parking integration and
' default kiosk language. The control also holds one settings object as private state.
#Region " System Imports "

Imports System.ComponentModel
Imports SolveZo.BusinessObjects

#End Region

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class KioskLocation
    Inherits System.Windows.Forms.UserControl
    Implements Alnovik.ApplicationFramework.ILocalizable

    'Required by the Control Designer
    Private components As System.ComponentModel.IContainer

#Region "Windows Form Designer generated code "
    ''' <summary>
    ''' Each control field is Friend and WithEvents, so code in the same assembly can reach it and
    ''' methods with Handles clauses receive its events. Assigning a new control to one of these
    ''' fields moves those handlers to the new instance.
    ''' </summary>
    Friend WithEvents lblTelephone As System.Windows.Forms.Label
    Friend WithEvents lblWebSigninSettDescription As System.Windows.Forms.Label
    Friend WithEvents lblWebSignInSetting As System.Windows.Forms.Label
    Friend WithEvents chkAutoSuggestHostListAtKiosk As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' NumericUpDown exposes Value as Decimal, so storing it in an integer setting needs an
    ''' explicit conversion.
    ''' </summary>
    Friend WithEvents numHostListLimitValue As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkUseHostListLimit As System.Windows.Forms.CheckBox
    Friend WithEvents txtDefaultHost As System.Windows.Forms.TextBox
    Friend WithEvents btnSelectDefaultHost As System.Windows.Forms.Button
    Friend WithEvents chkShowClearformBtnAtKiosk As System.Windows.Forms.CheckBox
    Friend WithEvents lblSetDefaultHostToThisName As System.Windows.Forms.Label
    Friend WithEvents chkHideHostField As System.Windows.Forms.CheckBox
    Friend WithEvents chkHideCompanyField As System.Windows.Forms.CheckBox
    Friend WithEvents lblHostFilter As System.Windows.Forms.Label
    Friend WithEvents btnHostFilter As System.Windows.Forms.Button
    Friend WithEvents lblToseeWebSigninURL As System.Windows.Forms.Label
    Friend WithEvents btnToseeWebSigninURL As System.Windows.Forms.Button
    Friend WithEvents btnCopyURL As System.Windows.Forms.Button
    Friend WithEvents lnkWebSigninUrl As System.Windows.Forms.LinkLabel
    Friend WithEvents txtWebSigninDomainName As System.Windows.Forms.TextBox
    Friend WithEvents chkActivateStaffModule As System.Windows.Forms.CheckBox
    Friend WithEvents chkActivateManuallySignOutAtKiosk As System.Windows.Forms.CheckBox
    Friend WithEvents chkUseInbuiltKeyboard As System.Windows.Forms.CheckBox
    Friend WithEvents chkUseTouchKeyboard As System.Windows.Forms.CheckBox
    Friend WithEvents chkActivateGetPinCodeModule As System.Windows.Forms.CheckBox
    Friend WithEvents lblXCloseColor As System.Windows.Forms.Label
    Friend WithEvents btnXCloseColor As System.Windows.Forms.Button
    Friend WithEvents lblPrebookOption As System.Windows.Forms.Label
    ''' <summary>
    ''' Both prebook options are CheckBox controls despite their rb prefix, so both can be checked
    ''' at the same time, unlike a RadioButton group.
    ''' </summary>
    Friend WithEvents rbSelectFromPrebookedUsersOnlySuggest As System.Windows.Forms.CheckBox
    Friend WithEvents rbOnlySuggestFromPrebookedVisitors As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents btnSupplierModelEdit As System.Windows.Forms.Button
    Friend WithEvents cmbParkingSystemSupplier As System.Windows.Forms.ComboBox
    Friend WithEvents chkParkingSystemIntegrationOn As System.Windows.Forms.CheckBox
    Friend WithEvents lblParkingSysIntegration As System.Windows.Forms.Label
    Friend WithEvents chkWebSigninPrint As System.Windows.Forms.CheckBox
    Friend WithEvents lblDefaultLanguageAtKiosk As System.Windows.Forms.Label
    Friend WithEvents cmbDefaultLanguageAtKiosk As System.Windows.Forms.ComboBox
#End Region

    ''' <summary>
    ''' Dim at class level makes this field Private. It stays Nothing until assigned, so any member
    ''' reading it before then gets a null reference.
    ''' </summary>
    Dim _locationVisitorScreenSettings As LocationVisitorScreenSettings

End Class
