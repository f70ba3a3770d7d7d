Partial Class LocalSettingsUI
    Inherits SolveZo.Manager.App.SettingsPageBase

    ''' <summary>
    ''' Because these fields are WithEvents, assigning a new control to any of them moves every
    ''' handler declared with Handles from the old control to the new one. Friend keeps them
    ''' reachable only within this assembly.
    ''' </summary>
    Friend WithEvents numNumberSign As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblNumberSign As System.Windows.Forms.Label
    Friend WithEvents PbkioskUrlinfo As System.Windows.Forms.PictureBox
    Friend WithEvents lblBackgroundkiosk As System.Windows.Forms.Label
    Friend WithEvents btnbackgroundkiosk As System.Windows.Forms.Button
    Friend WithEvents txtActivateWebSiteKiosk As System.Windows.Forms.TextBox
    ''' <summary>
    ''' The check box and text box for the web site kiosk are separate fields, so each value is read
    ''' and set on its own.
    ''' </summary>
    Friend WithEvents chkActivateWebSiteKiosk As System.Windows.Forms.CheckBox
    Friend WithEvents btnDTMessageSettings As System.Windows.Forms.Button
    Friend WithEvents lblDTMessageSettings As System.Windows.Forms.Label
    Friend WithEvents chkDoNotPrintBadgeIfPrebookVisitorActivateByScanCodeOn As System.Windows.Forms.CheckBox
    Friend WithEvents PcLoader As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' This field and lblPrintBadgeTemplateCourier use Alnovik.ApplicationFramework control types,
    ''' not System.Windows.Forms ones.
    ''' </summary>
    Friend WithEvents TransparentPictureBox1 As Alnovik.ApplicationFramework.TransparentPictureBox
    Friend WithEvents btnTrioConnection As System.Windows.Forms.Button
    Friend WithEvents lblTrioConnection As System.Windows.Forms.Label
    Friend WithEvents chkHideVisitor As System.Windows.Forms.CheckBox
    Friend WithEvents lblPrintBadgeTemplateCourier As Alnovik.ApplicationFramework.VisualLabel
    ''' <summary>
    ''' When nothing is chosen, this ComboBox reports SelectedIndex as -1 and SelectedItem as
    ''' Nothing.
    ''' </summary>
    Friend WithEvents cmbPrintBadgeTemplateCourier As System.Windows.Forms.ComboBox
End Class
