Partial Public Class LocalSettingsUI


    Inherits SettingsPageBase

    ''' <summary>
    ''' Each field is Friend, so any code in the same assembly can read or replace these controls.
    ''' Because each is declared WithEvents, a method whose Handles clause names the field receives
    ''' that control's events, and assigning a different control to the field moves those handlers
    ''' to the new one.
    ''' </summary>
    Friend WithEvents lblMinimumIDNumberLength As System.Windows.Forms.Label
    ''' <summary>
    ''' NumericUpDown.Value is a Decimal kept within Minimum and Maximum, so reading it as a
    ''' whole-number length needs a conversion.
    ''' </summary>
    Friend WithEvents numMinimumIDNumberLength As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkOnlyAllowAlreadyPrebookedVisitors As System.Windows.Forms.CheckBox
    Friend WithEvents chkActivateIDScanFunctionAtKiosk As System.Windows.Forms.CheckBox
    Friend WithEvents pnlEmergencyList As System.Windows.Forms.Panel
    Friend WithEvents lblEmergencyHeader As System.Windows.Forms.Label
    Friend WithEvents lblEmergencyCountDownInfo As System.Windows.Forms.Label
    ''' <summary>
    ''' Like numMinimumIDNumberLength, its Value is a Decimal held between Minimum and Maximum.
    ''' Out-of-range input is pulled back to the nearer bound rather than rejected.
    ''' </summary>
    Friend WithEvents numEmergencyCountDown As System.Windows.Forms.NumericUpDown
    ''' <summary>
    ''' With AutoCheck, a RadioButton clears only the siblings in its own parent container. Whether
    ''' these three exclude each other therefore depends on where they are placed.
    ''' </summary>
    Friend WithEvents radEmergencyListDialog As System.Windows.Forms.RadioButton
    Friend WithEvents radEmergencyListDialogOnlyPrintMail As System.Windows.Forms.RadioButton
    Friend WithEvents radEmergencyListDialogPrintMail As System.Windows.Forms.RadioButton
    Friend WithEvents pnlSkypeCall As System.Windows.Forms.Panel
    Friend WithEvents btnSkypeUnlock As System.Windows.Forms.Button
    ''' <summary>
    ''' The same parent-container rule decides whether this and radUseDefaultSkypeID exclude each
    ''' other.
    ''' </summary>
    Friend WithEvents radUseMultipleSkypeCallReceiver As System.Windows.Forms.RadioButton
    Friend WithEvents txtDefaultSkypeID As System.Windows.Forms.TextBox
    Friend WithEvents chkActivateSkypeCall As System.Windows.Forms.CheckBox
    Friend WithEvents chkUseHideSkypeCallControl As System.Windows.Forms.CheckBox
    Friend WithEvents btnAddSkypeCallReceiver As System.Windows.Forms.Button
    Friend WithEvents radUseDefaultSkypeID As System.Windows.Forms.RadioButton
    Friend WithEvents pnlActivateStartScreen As System.Windows.Forms.Panel
    Friend WithEvents lblActivateStartScreenInfo As System.Windows.Forms.Label
    Friend WithEvents chkActivateStartScreenAtKiosk As System.Windows.Forms.CheckBox
    Friend WithEvents pnlActivateStaffModule As System.Windows.Forms.Panel
    Friend WithEvents chkActivateStaffModule As System.Windows.Forms.CheckBox
    Friend WithEvents pnlActivateManuallySignOut As System.Windows.Forms.Panel
    Friend WithEvents chkActivateManuallySignOutAtKiosk As System.Windows.Forms.CheckBox
    Friend WithEvents chkShowSearchBoxAtKioskStaffModule As System.Windows.Forms.CheckBox
    Friend WithEvents lblStaffRFIDCOMPort As System.Windows.Forms.Label
    Friend WithEvents chkActivateStaffDetailsAtKiosk As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' SelectedItem is Nothing and SelectedIndex is -1 until an entry is chosen, so code reading
    ''' the chosen port must handle that empty case.
    ''' </summary>
    Friend WithEvents cmbStaffRFIDCOMPort As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' The same empty-selection case applies here: SelectedItem is Nothing until an entry is
    ''' picked.
    ''' </summary>
    Friend WithEvents cmbScannerCOMPort As System.Windows.Forms.ComboBox
    Friend WithEvents pnlChangeLocationAtKiosk As System.Windows.Forms.Panel
    Friend WithEvents lblChangeLocationAtKiosk As System.Windows.Forms.Label
    Friend WithEvents lblChangeLocationComboboxText As System.Windows.Forms.Label
    Friend WithEvents cmbChangeLocation As System.Windows.Forms.ComboBox
    Friend WithEvents chkActivateChangeLocationAtKiosk As System.Windows.Forms.CheckBox
    Friend WithEvents chkActivateVisitorLoginFunctionAtKiosk As System.Windows.Forms.CheckBox
    Friend WithEvents chkStartup As System.Windows.Forms.CheckBox
    Friend WithEvents radDefaultBadge As System.Windows.Forms.RadioButton
    Friend WithEvents chkDoNotShowStaffIconAtKiosk As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Panel2 is a plain container. Hiding or disabling it hides or disables every child control
    ''' placed in it.
    ''' </summary>
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents lblRcoConnection As System.Windows.Forms.Label
    Friend WithEvents btnRCO As System.Windows.Forms.Button
    Friend WithEvents cmbLoggedInLocation As System.Windows.Forms.ComboBox
    Friend WithEvents btnAddLoggedInLocation As System.Windows.Forms.Button
    Friend WithEvents chkStaticKeyboardLanguageAtKiosk As System.Windows.Forms.CheckBox
    Friend WithEvents cmbStaticKeyboardLanguageAtKiosk As System.Windows.Forms.ComboBox
    Friend WithEvents lblErasebtn As System.Windows.Forms.Label
    Friend WithEvents btnEraseColor As System.Windows.Forms.Button
    Friend WithEvents chkUseEraseClearBtn As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' As a container, a GroupBox confines radio-button exclusivity to the buttons placed inside
    ''' it.
    ''' </summary>
    Friend WithEvents GrpEraseColor As System.Windows.Forms.GroupBox
    Friend WithEvents btnCancelEraseCol As System.Windows.Forms.Button
    Friend WithEvents btnOKEraseCol As System.Windows.Forms.Button
    ''' <summary>
    ''' This button and rbErase_White clear each other automatically only if both share one parent,
    ''' such as GrpEraseColor.
    ''' </summary>
    Friend WithEvents rbErase_0_192_192 As System.Windows.Forms.RadioButton
    Friend WithEvents rbErase_White As System.Windows.Forms.RadioButton

End Class
