' Moves a location's visitor-screen appearance and web sign-in options between the shared
' _locationVisitorScreenSettings object and the controls on this user control. ShowSettings copies
' the stored values into the controls and then sets the enabled and visible states that depend on
' them. UpdateSettings reads the controls back into the same object. Between those two calls,
' event handlers keep dependent controls consistent. Color buttons hold the chosen color in their
' BackColor, and the alignment radio pairs enable or disable their coordinate boxes. The
' flag-location radio buttons are the exception: they write FlagLocation into the settings object
' at once, without waiting for UpdateSettings.
Imports System.Drawing
Imports System.Windows.Forms
Imports Alnovik.ApplicationFramework
Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices
Imports System.IO
Imports System.Web

Partial Public Class KioskLocation
    Inherits UserControl
    Implements ILocalizable

    ''' <summary>
    ''' Loads every control from _locationVisitorScreenSettings. The language combos must already be
    ''' filled by FillLanguage, because stored IDs are matched only against items already present.
    ''' Control states are set after the values they depend on.
    ''' </summary>
    Private Sub ShowSettings()
        With _locationVisitorScreenSettings

            picBackImage.Image = .BackImage
            picLogoImage.Image = .CompanyLogo
            ' Each color button stores its color in its own BackColor, which is where
            ' UpdateSettings and UpdateTestPanel read it back from.
            btnBackCol1.BackColor = .BackColor1.ActualColor
            btnBackCol2.BackColor = .BackColor2.ActualColor
            btnForeCol.BackColor = .ForeColor.ActualColor
            btnXCloseColor.BackColor = .XCloseColor.ActualColor
            btnButtonBorderColor.BackColor = .ButtonBorderColor.ActualColor
            btnButtonColor.BackColor = .ButtonColor.ActualColor
            chkOnlyPredefHosts.Checked = .OnlyPredefinedHosts
            ' These numbers go into the combo Text, not into a selected item, so any stored value
            ' shows even if it is not in the list. UpdateSettings parses the same Text.
            cmbButtonSize.Text = Convert.ToString(.ButtonSize)
            cmbFont.Text = .Font_Name
            cmbApartControl.Text = Convert.ToString(.ApartControl)
            cmbFontSize.Text = Convert.ToString(.FontSize)

            txtLocationXweb.Text = .LocationXWeb.ToString()
            txtLocationYweb.Text = .LocationYWeb.ToString()

            txtLocationX.Text = .LocationX.ToString()
            txtLocationY.Text = .LocationY.ToString()
            ' If OptSetting matches none of the three options, all three buttons end unchecked.
            rdColor.Checked = (.OptSetting = OptionEnum.Color)
            rdPicture.Checked = (.OptSetting = OptionEnum.Picture)
            rdPPT.Checked = (.OptSetting = OptionEnum.PPT)

            ' Called directly because setting Checked to a value it already has raises no
            ' CheckedChanged event. Also, rdPPT reacts only to Click, which code does not raise.
            SelectOption()

            ' Center is chosen only when both flags are False. For example, RightAlignFields True
            ' and TopAlignFields False checks manual, but only the X box is enabled below.
            rbCenterAlignment.Checked = Not .RightAlignFields And Not .TopAlignFields
            rbManualAlignment.Checked = Not rbCenterAlignment.Checked

            rbTopWeb.Checked = Not .WebCamAlignManual
            rbManAlignWeb.Checked = Not rbTopWeb.Checked

            ' The webcam coordinate boxes are usable only when manual webcam placement is stored.
            LocationYEnableWebCam(.WebCamAlignManual)
            LocationXEnableWebCam(.WebCamAlignManual)

            ' Y follows TopAlignFields and X follows RightAlignFields separately, even though one
            ' radio pair covers both.
            LocationYEnable(.TopAlignFields)
            LocationXEnable(.RightAlignFields)
            SyncFlagLoactionButtons()

            chkShowMessageAtKiosk.Checked = .IsShowAfterLogInMessageAtKiosk
            ' NumericUpDown.Value raises ArgumentOutOfRangeException when the stored number is
            ' outside the control's Minimum to Maximum range.
            numSecondsToShowCustomMessageAtKiosk.Value = .SecondToShowMessageAtKiosk
            chkShowHelpIconAtKiosk.Checked = .IsShowHelpMessageAtKiosk
            numSecondsToShowHelpMessageAtKiosk.Value = .SecondToShowHelpMessageAtKiosk

            ' The values below are still loaded when web sign-in is off; the whole group is only
            ' disabled.
            grpWebSignInPageSetting.Enabled = ManagerApplication.Singleton.IsWebSignInActivated
            chkTelephone.Checked = .WebSignInFields.IsTelephoneVisible
            chkTelephoneIsMandatory.Checked = .WebSignInFields.IsTelephoneMandatory
            chkCellPhone.Checked = .WebSignInFields.IsCellphoneVisible
            chkCellPhoneIsMandatory.Checked = .WebSignInFields.IsCellphoneMandatory
            chkEmail.Checked = .WebSignInFields.IsEmailVisible
            chkEmailIsMandatory.Checked = .WebSignInFields.IsEmailMandatory
            chkDescription.Checked = .WebSignInFields.IsDescriptionVisible
            chkDescriptionIsMandatory.Checked = .WebSignInFields.IsDescriptionMandatory
            chkDepartment.Checked = .WebSignInFields.IsDepartmentVisible
            chkDepartmentIsMandatory.Checked = .WebSignInFields.IsDepartmentMandatory
            chkLocation.Checked = .WebSignInFields.IsLocationVisible
            chkLocationIsMandatory.Checked = .WebSignInFields.IsLocationMandatory
            chkIDNumber.Checked = .WebSignInFields.IsIDNumberVisible
            chkIDNumberIsMandatory.Checked = .WebSignInFields.IsIDNumberMandatory
            chkCitizenship.Checked = .WebSignInFields.IsCitizenshipVisible
            chkCitizenshipIsMandatory.Checked = .WebSignInFields.IsCitizenshipMandatory
            chkCarRegistrationNo.Checked = .WebSignInFields.IsCarRegistrationNoVisible
            chkCarRegistrationNoIsMandatory.Checked = .WebSignInFields.IsCarRegistrationNoMandatory
            chkIsWebControlExpanded.Checked = .WebSignInFields.IsFieldExpanded
            chkActivateHideVisitorOnlyShowInManagerAtSignInWeb.Checked = .ActivateHideVisitorOnlyShowInManagerAtSignInWeb
            chkActivateMultipleLoginFromSameCompanyAtSignInWeb.Checked = .ActivateMultipleLoginFromSameCompanyAtSignInWeb
            chkAutoFillVisitorAndCompanyAtWeb.Checked = .IsAutoFillVisitorAndCompanyAtWebSignIn
            chkAutoFillHostAtWeb.Checked = .IsAutoFillHostAtWebSignIn
            chkAllowUserToAddNewHostFromSignInOnlyWeb.Checked = .AllowUserToAddNewHostFromSigninOnlyWeb

            chkAutoSuggestHostListAtKiosk.Checked = .UseAutoSuggestHostListAtWebKiosk
            chkUseHostListLimit.Checked = .UseAutoSuggestHostListMaxValueAtWebKiosk
            numHostListLimitValue.Value = .AutoSuggestHostListMaxValueAtKiosk
            chkShowClearformBtnAtKiosk.Checked = .ShowClearformBtnAtWebKiosk
            chkHideCompanyField.Checked = .HideCompanyFieldWebKiosk
            chkHideHostField.Checked = .HideHostFieldAtWebKiosk


            ' Guid.Empty means no default host is stored. If the service finds no host for the
            ' GUID, txtDefaultHost keeps whatever text it already had.
            If .HideHostGuidIDAtWebKiosk <> Guid.Empty Then
                Dim host As SolveZo.BusinessObjects.Host
                Dim getHost As New SolveZo.BusinessServices.BsHostGetByUniqueGuid(.HideHostGuidIDAtWebKiosk, New IHostServices.GetListOptions)
                getHost.Execute()
                host = getHost.Result

                If host IsNot Nothing Then
                    txtDefaultHost.Text = host.FullName
                End If
            End If

            ' Matches on ID. If no item has the stored ID, the selection stays at -1, as
            ' FillLanguage left it.
            For Each language As VisitorLanguage In cmbLanguage.Items
                If language.ID = .VisitorScreenLanguageId Then
                    cmbLanguage.SelectedItem = language
                    Exit For
                End If
            Next

            For Each language As VisitorLanguage In cmbDefaultLanguageAtKiosk.Items
                If language.ID = .KioskDefaultLanguageId Then
                    cmbDefaultLanguageAtKiosk.SelectedItem = language
                    Exit For
                End If
            Next

            txtWebSigninDomainName.Text = .WebSingInDomainName
            ' The three parts are joined with no separator added. For example, domain "a",
            ' _websigninurl "/b/" and a GUID g give "a/b/g".
            lnkWebSigninUrl.Text = txtWebSigninDomainName.Text + _websigninurl + .LocationGuid.ToString()

            chkActivateStaffModule.Checked = .ActivateStaffModuleWebSignin
            chkUseTouchKeyboard.Checked = .ActivateTouchKeyboardWebSignin
            chkUseInbuiltKeyboard.Checked = .ActivateSolvezoInbuiltKeyboardWebSignin
            chkActivateManuallySignOutAtKiosk.Checked = .ActivateVisitorSingOutOption

            chkActivateGetPinCodeModule.Checked = .ActivateGetPinCodeSecurityModule
            rbOnlySuggestFromPrebookedVisitors.Checked = .OnlySuggestFromPrebookedVisitorsAtWebSignin
            rbSelectFromPrebookedUsersOnlySuggest.Checked = .SelectFromPrebookedUsersOnlySuggestAtWebSignin
            ' The second option can be chosen only when suggestions are limited to prebooked
            ' visitors. Its enabled state is taken from the loaded value.
            rbSelectFromPrebookedUsersOnlySuggest.Enabled = rbOnlySuggestFromPrebookedVisitors.Checked

            ' The supplier list has to be filled before the stored supplier can be matched against
            ' its items.
            FillParkingSystemSupplier()

            chkParkingSystemIntegrationOn.Checked = .ParkingSystemSetting.IsParkingSystemIntegrationOn
            For Each parkingSystemSupplierItemModel As SolveZo.BusinessObjects.ParkingSystemSetting.ParkingSystemSupplierModel In cmbParkingSystemSupplier.Items
                If parkingSystemSupplierItemModel = .ParkingSystemSetting.ParkingSystemSupplier Then
                    cmbParkingSystemSupplier.SelectedItem = parkingSystemSupplierItemModel
                    Exit For
                End If
            Next

            chkWebSigninPrint.Checked = .Printbadge
        End With

        ' Refreshes the preview with the colors just loaded into the buttons.
        UpdateTestPanel()

    End Sub
    ''' <summary>
    ''' The reverse of ShowSettings: writes the current control values into
    ''' _locationVisitorScreenSettings. Values the user typed are parsed here. Several settings are
    ''' derived from combinations of controls rather than copied one to one.
    ''' </summary>
    Private Sub UpdateSettings()
        With _locationVisitorScreenSettings
            .BackImage = picBackImage.Image
            .CompanyLogo = picLogoImage.Image
            ' The existing color objects are updated through SetColor instead of being replaced.
            .BackColor1.SetColor(btnBackCol1.BackColor)
            .BackColor2.SetColor(btnBackCol2.BackColor)
            .ForeColor.SetColor(btnForeCol.BackColor)
            .XCloseColor.SetColor(btnXCloseColor.BackColor)
            .ButtonBorderColor.SetColor(btnButtonBorderColor.BackColor)
            .ButtonColor.SetColor(btnButtonColor.BackColor)
            .OnlyPredefinedHosts = chkOnlyPredefHosts.Checked
            ' Integer.Parse throws FormatException or OverflowException for text that is not a
            ' whole number in Int32 range. The lost-focus handlers only turn blank text into "0",
            ' and the key filter accepts '-' in any position, so text such as "-" or "12-" reaches
            ' this point as typed. The location boxes are read with TryParse and keep their old
            ' value on such text.
            .ButtonSize = Integer.Parse(cmbButtonSize.Text)
            .Font_Name = cmbFont.Text
            .ApartControl = Integer.Parse(cmbApartControl.Text)
            .FontSize = Integer.Parse(cmbFontSize.Text)

            Dim locationXWeb As Integer
            ' Text that is not a valid integer leaves the stored value unchanged. Blank text never
            ' reaches here as blank once a box has lost focus, since the LostFocus handlers turn
            ' it into "0".
            If Integer.TryParse(txtLocationXweb.Text, locationXWeb) Then .LocationXWeb = locationXWeb
            Dim locationYWeb As Integer
            If Integer.TryParse(txtLocationYweb.Text, locationYWeb) Then .LocationYWeb = locationYWeb

            ' The first checked option wins. If none is checked, OptSetting keeps its previous
            ' value.
            Select Case True
                Case rdColor.Checked
                    .OptSetting = OptionEnum.Color
                Case rdPicture.Checked
                    .OptSetting = OptionEnum.Picture
                Case rdPPT.Checked
                    .OptSetting = OptionEnum.PPT
            End Select

            ' Both flags come from the same radio button, so saving stores either both True or
            ' both False. A mixed pair loaded by ShowSettings, such as only RightAlignFields True,
            ' is saved as both True.
            .RightAlignFields = rbManualAlignment.Checked
            .TopAlignFields = rbManualAlignment.Checked
            .WebCamAlignManual = Not rbTopWeb.Checked
            Dim locationX As Integer
            If Integer.TryParse(txtLocationX.Text, locationX) Then .LocationX = locationX
            Dim locationY As Integer
            If Integer.TryParse(txtLocationY.Text, locationY) Then .LocationY = locationY
            .IsShowAfterLogInMessageAtKiosk = chkShowMessageAtKiosk.Checked
            ' Convert.ToInt32 rounds a Decimal to the nearest integer, with ties going to the even
            ' number. For example, 2.5 becomes 2 and 3.5 becomes 4.
            .SecondToShowMessageAtKiosk = Convert.ToInt32(numSecondsToShowCustomMessageAtKiosk.Value)
            .IsShowHelpMessageAtKiosk = chkShowHelpIconAtKiosk.Checked
            .SecondToShowHelpMessageAtKiosk = Convert.ToInt32(numSecondsToShowHelpMessageAtKiosk.Value)

            .WebSignInFields.IsTelephoneVisible = chkTelephone.Checked
            ' A field is stored as mandatory only when it is also visible. For example, mandatory
            ' checked with visible unchecked saves False.
            .WebSignInFields.IsTelephoneMandatory = chkTelephoneIsMandatory.Checked And chkTelephone.Checked
            .WebSignInFields.IsCellphoneVisible = chkCellPhone.Checked
            .WebSignInFields.IsCellphoneMandatory = chkCellPhoneIsMandatory.Checked And chkCellPhone.Checked
            .WebSignInFields.IsEmailVisible = chkEmail.Checked
            .WebSignInFields.IsEmailMandatory = chkEmailIsMandatory.Checked And chkEmail.Checked
            .WebSignInFields.IsDescriptionVisible = chkDescription.Checked
            .WebSignInFields.IsDescriptionMandatory = chkDescriptionIsMandatory.Checked And chkDescription.Checked
            .WebSignInFields.IsDepartmentVisible = chkDepartment.Checked
            .WebSignInFields.IsDepartmentMandatory = chkDepartmentIsMandatory.Checked And chkDepartment.Checked
            .WebSignInFields.IsLocationVisible = chkLocation.Checked
            .WebSignInFields.IsLocationMandatory = chkLocationIsMandatory.Checked And chkLocation.Checked
            .WebSignInFields.IsIDNumberVisible = chkIDNumber.Checked
            .WebSignInFields.IsIDNumberMandatory = chkIDNumberIsMandatory.Checked And chkIDNumber.Checked
            .WebSignInFields.IsCitizenshipVisible = chkCitizenship.Checked
            .WebSignInFields.IsCitizenshipMandatory = chkCitizenshipIsMandatory.Checked And chkCitizenship.Checked
            .WebSignInFields.IsCarRegistrationNoVisible = chkCarRegistrationNo.Checked
            .WebSignInFields.IsCarRegistrationNoMandatory = chkCarRegistrationNoIsMandatory.Checked And chkCarRegistrationNo.Checked

            .WebSignInFields.IsFieldExpanded = chkIsWebControlExpanded.Checked
            .ActivateHideVisitorOnlyShowInManagerAtSignInWeb = chkActivateHideVisitorOnlyShowInManagerAtSignInWeb.Checked
            .ActivateMultipleLoginFromSameCompanyAtSignInWeb = chkActivateMultipleLoginFromSameCompanyAtSignInWeb.Checked
            .IsAutoFillVisitorAndCompanyAtWebSignIn = chkAutoFillVisitorAndCompanyAtWeb.Checked
            .IsAutoFillHostAtWebSignIn = chkAutoFillHostAtWeb.Checked
            .AllowUserToAddNewHostFromSigninOnlyWeb = chkAllowUserToAddNewHostFromSignInOnlyWeb.Checked

            .UseAutoSuggestHostListAtWebKiosk = chkAutoSuggestHostListAtKiosk.Checked
            .UseAutoSuggestHostListMaxValueAtWebKiosk = chkUseHostListLimit.Checked
            .AutoSuggestHostListMaxValueAtKiosk = Convert.ToInt32(numHostListLimitValue.Value)

            .ShowClearformBtnAtWebKiosk = chkShowClearformBtnAtKiosk.Checked
            .HideCompanyFieldWebKiosk = chkHideCompanyField.Checked
            .HideHostFieldAtWebKiosk = chkHideHostField.Checked

            ' With no language selected, an empty ID is stored rather than the old one.
            If cmbLanguage.SelectedItem IsNot Nothing Then
                .VisitorScreenLanguageId = CType(cmbLanguage.SelectedItem, VisitorLanguage).ID
            Else
                .VisitorScreenLanguageId = String.Empty
            End If

            If cmbDefaultLanguageAtKiosk.SelectedItem IsNot Nothing Then
                .KioskDefaultLanguageId = CType(cmbDefaultLanguageAtKiosk.SelectedItem, VisitorLanguage).ID
            Else
                .KioskDefaultLanguageId = String.Empty
            End If

            ' Taken from the application-wide web sign-in flag, not from any control on this page.
            .ActivateWebSignInModule = ManagerApplication.Singleton.IsWebSignInActivated
            .WebSingInDomainName = txtWebSigninDomainName.Text
            .ActivateStaffModuleWebSignin = chkActivateStaffModule.Checked
            .ActivateTouchKeyboardWebSignin = chkUseTouchKeyboard.Checked
            .ActivateSolvezoInbuiltKeyboardWebSignin = chkUseInbuiltKeyboard.Checked
            .ActivateVisitorSingOutOption = chkActivateManuallySignOutAtKiosk.Checked
            .ActivateGetPinCodeSecurityModule = chkActivateGetPinCodeModule.Checked
            .OnlySuggestFromPrebookedVisitorsAtWebSignin = rbOnlySuggestFromPrebookedVisitors.Checked
            .SelectFromPrebookedUsersOnlySuggestAtWebSignin = rbSelectFromPrebookedUsersOnlySuggest.Checked

            .ParkingSystemSetting.IsParkingSystemIntegrationOn = chkParkingSystemIntegrationOn.Checked
            ' With no supplier selected, the setting falls back to None.
            If cmbParkingSystemSupplier.SelectedItem IsNot Nothing Then
                .ParkingSystemSetting.ParkingSystemSupplier = CType(cmbParkingSystemSupplier.SelectedItem, ParkingSystemSetting.ParkingSystemSupplierModel)
            Else
                .ParkingSystemSetting.ParkingSystemSupplier = ParkingSystemSetting.ParkingSystemSupplierModel.None
            End If

            .Printbadge = chkWebSigninPrint.Checked

        End With


    End Sub

#Region " Logo Image"

    ''' <summary>
    ''' Removes the picture from the given box so that UpdateSettings later stores Nothing for it,
    ''' then refreshes the preview.
    ''' </summary>
    Private Sub ClearImage(ByVal pic As PictureBox)
        pic.Image = Nothing
        UpdateTestPanel()
    End Sub

    ''' <summary>
    ''' Fills both language combos with the same language objects, keeping only those that are
    ''' active and visible at the kiosk. Both selections are then cleared, so only ShowSettings' ID
    ''' match decides what is selected.
    ''' </summary>
    Private Sub FillLanguage()
        cmbLanguage.Items.Clear()
        cmbDefaultLanguageAtKiosk.Items.Clear()
        For Each language As VisitorLanguage In ManagerApplication.Singleton.GlobalSettings.VisitorScreenLanguage.LanguageList
            If language.IsActive AndAlso language.IsVisibleAtKiosk = True Then
                cmbLanguage.Items.Add(language)
                cmbDefaultLanguageAtKiosk.Items.Add(language)
            End If
        Next
        cmbLanguage.SelectedIndex = -1
        cmbDefaultLanguageAtKiosk.SelectedIndex = -1
    End Sub

    ''' <summary>
    ''' Lets the user pick an image file for the given picture box. Files that Helpers.GetFileInMB
    ''' reports as larger than 1 are rejected, so a result of 1 is accepted and 2 is refused. The
    ''' background image is kept at its own size. Any other box receives a copy resized to the box's
    ''' width and height.
    ''' </summary>
    Private Sub BrowseImage(ByVal pic As PictureBox)

        Dim ofdImage As New OpenImageFileDialog
        If ofdImage.ShowDialog() = DialogResult.OK Then
            Dim img As System.Drawing.Image = ofdImage.SelectedImage

            If (img IsNot Nothing) Then
                Dim fileSizeInMB As Long = Helpers.GetFileInMB(ofdImage.SelectedImageFileName)
                If fileSizeInMB > 1 Then
                    ManagerApplication.Singleton.Resources.ShowMessage(ManagerApplication.Singleton.Resources.Strings.MaxOneMBImageSize_MaxFileSizeMessage, ManagerApplication.Singleton.Resources.Strings.MaxOneMBImageSize_MaxFileSizeHeader)
                    ' The rejected image is disposed before leaving, so the picture box keeps its
                    ' previous image.
                    img.Dispose()
                    Exit Sub
                End If

                ' The boxes are compared by Name, so only the background picture box skips
                ' resizing.
                If pic.Name = picBackImage.Name Then
                    pic.Image = img
                Else
                    pic.Image = Helpers.ResizeImage(img, pic.Width, pic.Height, True)
                End If
                UpdateTestPanel()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shows a color dialog and stores the chosen color in the button's BackColor. Cancelling
    ''' leaves the button unchanged.
    ''' </summary>
    Private Sub SelectColor(ByVal but As Button)

        Dim cdColor As New ColorDialog

        If cdColor.ShowDialog() = DialogResult.OK Then
            but.BackColor = cdColor.Color
            UpdateTestPanel()
        End If

    End Sub

    ''' <summary>
    ''' The preview uses only the foreground color and the two background colors, which are drawn as
    ''' a gradient. Images and the button colors are not shown in it.
    ''' </summary>
    Private Sub UpdateTestPanel()

        lblTest.ForeColor = btnForeCol.BackColor
        pnlTest.PanelType = VisualPanel.PanelTypeEnum.Gradient
        pnlTest.BackColor = btnBackCol1.BackColor
        pnlTest.GradientColor = btnBackCol2.BackColor

    End Sub

    Private Sub lnkLanguage_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkLanguage.LinkClicked
        ManagerApplication.Singleton.Commands.ViewVistorScreenLanguageSettings.Execute(Me)
    End Sub

    ''' <summary>
    ''' Only one background group is visible at a time. When PPT is chosen, both groups are hidden.
    ''' </summary>
    Private Sub SelectOption()

        grpBackgroundColor.Visible = rdColor.Checked
        grpBackgroundPicture.Visible = rdPicture.Checked

    End Sub

    Private Sub rdColor_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdColor.CheckedChanged
        SelectOption()
    End Sub

    Private Sub rdPicture_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdPicture.CheckedChanged
        SelectOption()
    End Sub

    ''' <summary>
    ''' Choosing rdPPT unchecks the other two options, which also raises their CheckedChanged
    ''' handlers.
    ''' </summary>
    Private Sub rdPPT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdPPT.Click
        SelectOption()
    End Sub

    ''' <summary>
    ''' Deletes the files directly inside xPath one at a time, taking the last entry of a fresh
    ''' listing on each pass, until the listing is empty. The first failed delete ends the loop.
    ''' Errors while listing are swallowed, and subdirectories are left in place.
    ''' </summary>
    Private Sub DeleteFiles(ByVal xPath As String)

        Dim Files() As String
        ' The non-empty starting value lets the loop run its first pass. The loop stops once this
        ' is set to String.Empty.
        Dim fileToDel As String = "-"

        Try
            Files = System.IO.Directory.GetFiles(xPath & "\")

            While fileToDel <> String.Empty
                Try
                    If Files.Length > 0 Then
                        fileToDel = Files(Files.Length - 1)
                        System.IO.File.Delete(fileToDel)
                    Else
                        fileToDel = String.Empty
                    End If
                Catch ex As Exception
                    Exit While
                End Try
                Files = System.IO.Directory.GetFiles(xPath & "\")
            End While
        Catch ex As Exception

        End Try

    End Sub

    Private Sub btnBackImageSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBackImageSelect.Click
        BrowseImage(picBackImage)
    End Sub
    Private Sub btnBackCol1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBackCol1.Click
        SelectColor(btnBackCol1)
    End Sub
    Private Sub btnBackImageClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBackImageClear.Click
        ClearImage(picBackImage)
    End Sub
    Private Sub btnLogoImageSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLogoImageSelect.Click
        BrowseImage(picLogoImage)
    End Sub
    Private Sub btnLogoImageClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLogoImageClear.Click
        ClearImage(picLogoImage)
    End Sub
    Private Sub btnBackCol2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBackCol2.Click
        SelectColor(btnBackCol2)
    End Sub
    Private Sub btnForeCol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnForeCol.Click
        SelectColor(btnForeCol)
    End Sub
    Private Sub btnXCloseColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnXCloseColor.Click
        SelectColor(btnXCloseColor)
    End Sub

    ''' <summary>
    ''' Shared by all four coordinate boxes. Only digits, '-' and backspace get through, and any
    ''' other key press is marked handled so it is not typed.
    ''' </summary>
    Private Sub txtLocationX_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtLocationX.KeyPress, txtLocationY.KeyPress, txtLocationXweb.KeyPress, txtLocationYweb.KeyPress
        Dim valid As String = "-0123456789" & ControlChars.Back

        If InStr(valid, e.KeyChar.ToString) = 0 Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Enables or disables the horizontal webcam position box together with its labels.
    ''' </summary>
    Private Sub LocationXEnableWebCam(ByVal enable As Boolean)
        lblLocationXweb.Enabled = enable
        lblPixelXweb.Enabled = enable
        txtLocationXweb.Enabled = enable
        lblRightScrWeb.Enabled = enable
    End Sub

    Private Sub LocationYEnableWebCam(ByVal enable As Boolean)
        lblLocationYweb.Enabled = enable
        lblPixelYweb.Enabled = enable
        txtLocationYweb.Enabled = enable
        lblBottScrWeb.Enabled = enable
    End Sub

    Private Sub LocationXEnable(ByVal enable As Boolean)
        lblLocationX.Enabled = enable
        lblPixel.Enabled = enable
        txtLocationX.Enabled = enable
        lblRightOfScreen.Enabled = enable
    End Sub

    Private Sub LocationYEnable(ByVal enable As Boolean)
        lblLocationY.Enabled = enable
        lblPixelY.Enabled = enable
        txtLocationY.Enabled = enable
        lblTopOfScreen.Enabled = enable
    End Sub

    ''' <summary>
    ''' Flips the clicked button's Checked value itself, then sets its partner to the opposite
    ''' state, so exactly one of the pair ends checked. The X and Y boxes are enabled only when
    ''' manual alignment ends checked.
    ''' </summary>
    Private Sub rbLoaction_Clicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbManualAlignment.Click, rbCenterAlignment.Click
        Dim rb As RadioButton = CType(sender, RadioButton)
        rb.Checked = Not rb.Checked

        If rb.Equals(rbManualAlignment) = True Then
            rbCenterAlignment.Checked = Not rbManualAlignment.Checked
            LocationYEnable(rb.Checked)
            LocationXEnable(rb.Checked)
        ElseIf rb.Equals(rbCenterAlignment) Then
            rbManualAlignment.Checked = Not rb.Checked
            rbCenterAlignment.Checked = rb.Checked
            LocationYEnable(Not rb.Checked)
            LocationXEnable(Not rb.Checked)
        End If

    End Sub

    ''' <summary>
    ''' Blank text becomes "0", so UpdateSettings stores 0 instead of keeping the old value after a
    ''' failed parse.
    ''' </summary>
    Private Sub txtLocationX_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLocationX.LostFocus
        If txtLocationX.Text.Trim() = String.Empty Then
            txtLocationX.Text = "0"
        End If
    End Sub

    Private Sub txtLocationY_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLocationY.LostFocus
        If txtLocationY.Text.Trim() = String.Empty Then
            txtLocationY.Text = "0"
        End If
    End Sub

    ''' <summary>
    ''' Sets the top/bottom radio buttons and the corner radio buttons from the stored FlagLocation.
    ''' Values other than the four listed leave the buttons as they are. Afterwards, the corner
    ''' buttons are enabled only under whichever of top or bottom is checked.
    ''' </summary>
    Private Sub SyncFlagLoactionButtons()
        With _locationVisitorScreenSettings
            Select Case .FlagLocation
                Case FlagLocationEnum.BottomLeft
                    rbFlagTop.Checked = False
                    rbFlagBottom.Checked = True
                    rbFlagBottomLeft.Checked = True
                    rbFlagBottomRight.Checked = False
                    rbFlagTopLeft.Checked = False
                    rbFlagTopRight.Checked = False
                Case FlagLocationEnum.BottomRight
                    rbFlagTop.Checked = False
                    rbFlagBottom.Checked = True
                    rbFlagBottomLeft.Checked = False
                    rbFlagBottomRight.Checked = True
                    rbFlagTopLeft.Checked = False
                    rbFlagTopRight.Checked = False

                Case FlagLocationEnum.TopLeft
                    rbFlagTop.Checked = True
                    rbFlagBottom.Checked = False
                    rbFlagTopLeft.Checked = True
                    rbFlagTopRight.Checked = False
                    rbFlagBottomLeft.Checked = False
                    rbFlagBottomRight.Checked = False
                Case FlagLocationEnum.TopRight
                    rbFlagTop.Checked = True
                    rbFlagBottom.Checked = False
                    rbFlagTopLeft.Checked = False
                    rbFlagTopRight.Checked = True
                    rbFlagBottomLeft.Checked = False
                    rbFlagBottomRight.Checked = False
            End Select

        End With

        rbFlagBottomLeft.Enabled = rbFlagBottom.Checked
        rbFlagBottomRight.Enabled = rbFlagBottom.Checked
        rbFlagTopLeft.Enabled = rbFlagTop.Checked
        rbFlagTopRight.Enabled = rbFlagTop.Checked

    End Sub
    ''' <summary>
    ''' Clicking the Top button itself chooses TopLeft as the corner. The value is written to the
    ''' settings object at once.
    ''' </summary>
    Private Sub rbFlagTopLeft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbFlagTop.Click, rbFlagTopLeft.Click
        _locationVisitorScreenSettings.FlagLocation = FlagLocationEnum.TopLeft
        SyncFlagLoactionButtons()
    End Sub
    Private Sub rbFlagTopRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbFlagTopRight.Click
        _locationVisitorScreenSettings.FlagLocation = FlagLocationEnum.TopRight
        SyncFlagLoactionButtons()
    End Sub
    ''' <summary>
    ''' Clicking the Bottom button itself chooses BottomLeft as the corner.
    ''' </summary>
    Private Sub rbFlagBottomLeft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbFlagBottom.Click, rbFlagBottomLeft.Click
        _locationVisitorScreenSettings.FlagLocation = FlagLocationEnum.BottomLeft
        SyncFlagLoactionButtons()
    End Sub
    Private Sub rbFlagBottomRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbFlagBottomRight.Click
        _locationVisitorScreenSettings.FlagLocation = FlagLocationEnum.BottomRight
        SyncFlagLoactionButtons()
    End Sub

    Private Sub btnButtonColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnButtonColor.Click
        SelectColor(btnButtonColor)
    End Sub
    Private Sub btnButtonBorderColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnButtonBorderColor.Click
        SelectColor(btnButtonBorderColor)
    End Sub

    ''' <summary>
    ''' Works like the alignment pair above, but for webcam placement. The coordinate boxes are
    ''' enabled only when manual webcam alignment ends checked.
    ''' </summary>
    Private Sub rbTopWeb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbManAlignWeb.Click, rbTopWeb.Click
        Dim rb As RadioButton = CType(sender, RadioButton)
        rb.Checked = Not rb.Checked

        If rb.Equals(rbManAlignWeb) = True Then
            rbTopWeb.Checked = Not rbManAlignWeb.Checked
            LocationYEnableWebCam(rb.Checked)
            LocationXEnableWebCam(rb.Checked)
        ElseIf rb.Equals(rbTopWeb) Then
            rbManAlignWeb.Checked = Not rb.Checked
            LocationYEnableWebCam(Not rb.Checked)
            LocationXEnableWebCam(Not rb.Checked)
        End If
    End Sub

    ''' <summary>
    ''' Blank text becomes "0" here too, for the same reason as the other coordinate boxes.
    ''' </summary>
    Private Sub txtLocationXweb_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLocationXweb.LostFocus
        If txtLocationXweb.Text.Trim() = String.Empty Then
            txtLocationXweb.Text = "0"
        End If
    End Sub

    Private Sub txtLocationYweb_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLocationYweb.LostFocus
        If txtLocationYweb.Text.Trim() = String.Empty Then
            txtLocationYweb.Text = "0"
        End If
    End Sub


#End Region

#Region "Verified Login Message at Kiosk"

    ''' <summary>
    ''' Opens the message dialog on the same settings object this page edits. The dialog is disposed
    ''' once it closes.
    ''' </summary>
    Private Sub btnPopupBrowse_Click(sender As Object, e As EventArgs) Handles btnPopupBrowse.Click
        Dim dlg As LogonMsgSettingAtKiosk
        dlg = New LogonMsgSettingAtKiosk(_locationVisitorScreenSettings)
        dlg.ShowDialog()
        dlg.Dispose()
    End Sub

    ''' <summary>
    ''' The duration box and the message editor button are usable only while the kiosk message is
    ''' switched on.
    ''' </summary>
    Private Sub chkShowMessageAtKiosk_CheckedChanged(sender As Object, e As EventArgs) Handles chkShowMessageAtKiosk.CheckedChanged
        numSecondsToShowCustomMessageAtKiosk.Enabled = chkShowMessageAtKiosk.Checked
        btnPopupBrowse.Enabled = chkShowMessageAtKiosk.Checked
    End Sub

#End Region

#Region " Help Message at Kiosk "

    ''' <summary>
    ''' The help-message duration box and its editor button follow this checkbox.
    ''' </summary>
    Private Sub chkShowHelpIconAtKiosk_CheckedChanged(sender As Object, e As EventArgs) Handles chkShowHelpIconAtKiosk.CheckedChanged
        numSecondsToShowHelpMessageAtKiosk.Enabled = chkShowHelpIconAtKiosk.Checked
        btnPopupBrowseHelpMessage.Enabled = chkShowHelpIconAtKiosk.Checked

    End Sub

    Private Sub btnPopupBrowseHelpMessage_Click(sender As Object, e As EventArgs) Handles btnPopupBrowseHelpMessage.Click
        Dim dlgHelpMessageAtKiosk As New HelpMessageAtKioskUI(_locationVisitorScreenSettings)
        dlgHelpMessageAtKiosk.ShowDialog()
        dlgHelpMessageAtKiosk.Dispose()
    End Sub

#End Region

    ''' <summary>
    ''' Host auto-fill depends on visitor and company auto-fill. Turning that off also clears the
    ''' host option, so the host option cannot be saved as on by itself.
    ''' </summary>
    Private Sub chkAutoFillVisitorAndCompanyAtWeb_CheckedChanged(sender As Object, e As EventArgs) Handles chkAutoFillVisitorAndCompanyAtWeb.CheckedChanged
        chkAutoFillHostAtWeb.Enabled = chkAutoFillVisitorAndCompanyAtWeb.Checked
        If Not chkAutoFillVisitorAndCompanyAtWeb.Checked Then
            chkAutoFillHostAtWeb.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Leaves the mandatory box checked when it is disabled. UpdateSettings still stores False for
    ''' it because the field is not visible.
    ''' </summary>
    Private Sub chkIDNumber_CheckedChanged(sender As Object, e As EventArgs) Handles chkIDNumber.CheckedChanged
        chkIDNumberIsMandatory.Enabled = chkIDNumber.Checked
    End Sub

    Private Sub chkTelephone_CheckedChanged(sender As Object, e As EventArgs) Handles chkTelephone.CheckedChanged
        chkTelephoneIsMandatory.Enabled = chkTelephone.Checked
    End Sub

End Class
