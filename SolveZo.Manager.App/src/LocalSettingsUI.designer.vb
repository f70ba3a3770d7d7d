Imports Alnovik.ApplicationFramework
Partial Class LocalSettingsUI
    Inherits SolveZo.Manager.App.SettingsPageBase

    Friend WithEvents hdrTop As SolveZo.Manager.App.PageHeader
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents ColorDlg As System.Windows.Forms.ColorDialog
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tpStandard As System.Windows.Forms.TabPage
    Friend WithEvents pnlStandardLeft As System.Windows.Forms.Panel
    Friend WithEvents chkUseShortCutKeys As System.Windows.Forms.CheckBox
    Friend WithEvents lblManagerSettings As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblLangInfo As System.Windows.Forms.Label
    Friend WithEvents cmbLanguage As System.Windows.Forms.ComboBox
    Friend WithEvents radLangUseSpecific As System.Windows.Forms.RadioButton
    Friend WithEvents radLangUseWindows As System.Windows.Forms.RadioButton
    Friend WithEvents lblLanguage As System.Windows.Forms.Label
    Friend WithEvents pnlManagerSettings As System.Windows.Forms.Panel
    Friend WithEvents chkHideSendNotification As System.Windows.Forms.CheckBox
    Friend WithEvents cmbSelectedWebCamForManager As System.Windows.Forms.ComboBox
    Friend WithEvents chkUseSelectedWebCamAtManager As System.Windows.Forms.CheckBox
    Friend WithEvents chkHideCompanyFieldAtManager As System.Windows.Forms.CheckBox
    Friend WithEvents chkHideMultiLoginAtManager As System.Windows.Forms.CheckBox
    Friend WithEvents chkUseDirectShowWebCamAtManager As System.Windows.Forms.CheckBox
    Friend WithEvents chkWebcamAtManager As System.Windows.Forms.CheckBox
    Friend WithEvents chkAutoFillHostAtManager As System.Windows.Forms.CheckBox
    Friend WithEvents chkAutoFillVisitorAndCompanyAtManager As System.Windows.Forms.CheckBox
    Friend WithEvents pnlBadge As System.Windows.Forms.Panel
    Friend WithEvents lblPrintBadgeTemplate As VisualLabel
    Friend WithEvents cmbBadge As System.Windows.Forms.ComboBox
    Friend WithEvents pnlPrintingItemsOption As System.Windows.Forms.Panel
    Friend WithEvents lblPrintouts As VisualLabel
    Friend WithEvents cmbPrintingItemsOption As System.Windows.Forms.ComboBox
    Friend WithEvents pnlPrintOptions As System.Windows.Forms.Panel
    Friend WithEvents pnlPrintAtRegistration As System.Windows.Forms.Panel
    Friend WithEvents radPrintAtRegistration As System.Windows.Forms.RadioButton
    Friend WithEvents radNoPrinter As System.Windows.Forms.RadioButton
    Friend WithEvents cmbSelectedPrinter As System.Windows.Forms.ComboBox
    Friend WithEvents radSelectedPrint As System.Windows.Forms.RadioButton
    Friend WithEvents radDefaultPrint As System.Windows.Forms.RadioButton
    Friend WithEvents grbBadgeSetting As System.Windows.Forms.GroupBox
    Friend WithEvents lblBadge As System.Windows.Forms.Label
    Friend WithEvents chkRotation As System.Windows.Forms.CheckBox
    Friend WithEvents rbVertical As System.Windows.Forms.RadioButton
    Friend WithEvents numBadgeHeight As System.Windows.Forms.NumericUpDown
    Friend WithEvents rbHorizontal As System.Windows.Forms.RadioButton
    Friend WithEvents lblBadgeHeight As System.Windows.Forms.Label
    Friend WithEvents lblTextMarginRight As System.Windows.Forms.Label
    Friend WithEvents numTextMarginRight As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblOrientation As System.Windows.Forms.Label
    Friend WithEvents numTextMarginLeft As System.Windows.Forms.NumericUpDown
    Friend WithEvents numBadgeWidth As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblTextMarginLeft As System.Windows.Forms.Label
    Friend WithEvents lblBadgeWidth As System.Windows.Forms.Label
    Friend WithEvents grpSelect As System.Windows.Forms.GroupBox
    Friend WithEvents lblScannerCOMPort As System.Windows.Forms.Label
    Friend WithEvents chkSetAutoStart As System.Windows.Forms.CheckBox
    Friend WithEvents picRed As System.Windows.Forms.PictureBox
    Friend WithEvents picGreen As System.Windows.Forms.PictureBox
    Friend WithEvents lblIsScannerStartet As System.Windows.Forms.Label

End Class
