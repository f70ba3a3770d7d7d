' Lays out and styles the visitor check-in form's controls from the location screen settings and
' the kiosk's local settings. InitFieldsLocation is the main pass: it shifts the pre-booked label,
' combo box and buttons sideways, gives the buttons their font, colours and size, moves the
' pre-booked block up by a height worked out from the active field count, and then stacks the
' ID-number field and pnlUDF beneath it. It calls InitUserDefinedFields and LocationClearLogoutBtn
' at the end. The ChangeLocationX/Y helpers apply the configured offsets only while _initialize is
' set. InitFixedLables, InitFieldSize and InitFontSize resize labels, widths and fonts separately.
Imports Alnovik.ApplicationFramework
Imports Alnovik.BusinessServices
Imports SolveZo.BusinessObjects
Imports SolveZo.Common
Imports SolveZo.Common.Classes
Imports SolveZo.Visitor.App.VisitorPresenter
Imports SolveZo.BusinessServices.Classes
Imports SolveZo.BusinessServices
Imports SolveZo.Manager.App
Imports System.IO.Ports
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.Management
Partial Public Class VisitorBaseUI
    Inherits System.Windows.Forms.Form
    Implements SolveZo.Common.CheckInCommand.ICheckinUI

#Region "Member"
#End Region

#Region "Init Field Location"
    ''' <summary>
    ''' mode is passed unchanged to InitUserDefinedFields near the end. The steps run in order:
    ''' horizontal shift, button styling, vertical offset, clamping below the header controls, then
    ''' ID field and pnlUDF placement. Each later step reads positions set by the earlier ones.
    ''' </summary>
    Private Sub InitFieldsLocation(Optional ByVal mode As String = "")
        Dim fields As UserDefinedFieldSettings = _globalSettings.UserDefinedFields
        ' The list is used only to look for a field whose ID is "L1" when pnlUDF is placed.
        Dim userDefinedFields As List(Of UserDefinedField) = fields.GetAllFields(False)

        ''change the location of label and combobox follow matrix
        lblPrebookedVisitors.Location = ChangeLocationX(lblPrebookedVisitors)
        ' ChangeLocationX adds LocationX only when RightAlignFields and _initialize are both true;
        ' otherwise each control keeps its current point. btnBack and btnRegisterVisitor are not
        ' shifted here, but they are styled below.
        cbPrebookedVisitors.Location = ChangeLocationX(cbPrebookedVisitors)
        pnlMultiLogin.Location = ChangeLocationX(pnlMultiLogin)
        btnAccept.Location = ChangeLocationX(btnAccept)
        btnGetPinCode.Location = ChangeLocationX(btnGetPinCode)
        btnClearform.Location = ChangeLocationX(btnClearform)
        btnCheckout.Location = ChangeLocationX(btnCheckout)

        ' Every button gets its own new Font built from the configured name and size.
        btnAccept.Font = New System.Drawing.Font(_locationVisitorScreenSettings.Font_Name, _locationVisitorScreenSettings.FontSize)
        btnGetPinCode.Font = New System.Drawing.Font(_locationVisitorScreenSettings.Font_Name, _locationVisitorScreenSettings.FontSize)
        btnCheckout.Font = New System.Drawing.Font(_locationVisitorScreenSettings.Font_Name, _locationVisitorScreenSettings.FontSize)
        btnClearform.Font = New System.Drawing.Font(_locationVisitorScreenSettings.Font_Name, _locationVisitorScreenSettings.FontSize)
        btnBack.Font = New System.Drawing.Font(_locationVisitorScreenSettings.Font_Name, _locationVisitorScreenSettings.FontSize)
        btnRegisterVisitor.Font = New System.Drawing.Font(_locationVisitorScreenSettings.Font_Name, _locationVisitorScreenSettings.FontSize)
        ' Each colour group is applied only when its ActualColor is not Nothing, so an unset
        ' colour leaves the designer's colour in place.
        If _locationVisitorScreenSettings.ForeColor.ActualColor <> Nothing Then
            btnAccept.ForeColor = _locationVisitorScreenSettings.ForeColor.ActualColor
            btnCheckout.ForeColor = _locationVisitorScreenSettings.ForeColor.ActualColor
            btnGetPinCode.ForeColor = _locationVisitorScreenSettings.ForeColor.ActualColor
            btnClearform.ForeColor = _locationVisitorScreenSettings.ForeColor.ActualColor
            btnBack.ForeColor = _locationVisitorScreenSettings.ForeColor.ActualColor
            btnRegisterVisitor.ForeColor = _locationVisitorScreenSettings.ForeColor.ActualColor
        End If
        If _locationVisitorScreenSettings.ButtonColor.ActualColor <> Nothing Then
            btnAccept.BackColor = _locationVisitorScreenSettings.ButtonColor.ActualColor
            btnGetPinCode.BackColor = _locationVisitorScreenSettings.ButtonColor.ActualColor
            btnCheckout.BackColor = _locationVisitorScreenSettings.ButtonColor.ActualColor
            btnClearform.BackColor = _locationVisitorScreenSettings.ButtonColor.ActualColor
            btnBack.BackColor = _locationVisitorScreenSettings.ButtonColor.ActualColor
            btnRegisterVisitor.BackColor = _locationVisitorScreenSettings.ButtonColor.ActualColor

        End If
        ' ExtraBorderColor is a property of these button controls, not of the standard Button.
        If _locationVisitorScreenSettings.ButtonBorderColor.ActualColor <> Nothing Then
            btnAccept.ExtraBorderColor = _locationVisitorScreenSettings.ButtonBorderColor.ActualColor
            btnGetPinCode.ExtraBorderColor = _locationVisitorScreenSettings.ButtonBorderColor.ActualColor
            btnCheckout.ExtraBorderColor = _locationVisitorScreenSettings.ButtonBorderColor.ActualColor
            btnClearform.ExtraBorderColor = _locationVisitorScreenSettings.ButtonBorderColor.ActualColor
            btnBack.ExtraBorderColor = _locationVisitorScreenSettings.ButtonBorderColor.ActualColor
            btnRegisterVisitor.ExtraBorderColor = _locationVisitorScreenSettings.ButtonBorderColor.ActualColor
        End If

        ' When fields are not right aligned, the pre-booked and ID-scan controls are centred on
        ' the combo box width using integer division. For example, a client width of 1024 and a
        ' combo width of 400 give X = 312.
        If _locationVisitorScreenSettings.RightAlignFields = False Then
            Dim X As Integer = (Me.ClientSize.Width - cbPrebookedVisitors.Width) \ 2

            lblPrebookedVisitors.Left = X
            cbPrebookedVisitors.Left = X

            ' align with pre-booked visitors
            lblVisitorIDNumber.Left = X
            udfVisitorIDNumber.Left = X
            lblNoMatchFound.Left = X
            btnRegisterVisitor.Left = X
        End If

        ' ButtonSize picks one height and width pair shared by all six buttons. From 11 to 20 the
        ' height rises by 10 per step (except 20, at 120) and the width rises by 5.
        Select Case _locationVisitorScreenSettings.ButtonSize
            Case 11
                btnAccept.Height = 35
                btnAccept.Width = 170
                btnGetPinCode.Height = 35
                btnGetPinCode.Width = 170
                btnCheckout.Height = 35
                btnCheckout.Width = 170
                btnClearform.Height = 35
                btnClearform.Width = 170
                btnBack.Height = 35
                btnBack.Width = 170
                btnRegisterVisitor.Height = 35
                btnRegisterVisitor.Width = 170
            Case 12
                btnAccept.Height = 45
                btnAccept.Width = 175
                btnGetPinCode.Height = 45
                btnGetPinCode.Width = 175
                btnCheckout.Height = 45
                btnCheckout.Width = 175
                btnClearform.Height = 45
                btnClearform.Width = 175
                btnBack.Height = 45
                btnBack.Width = 175
                btnRegisterVisitor.Height = 45
                btnRegisterVisitor.Width = 175
            Case 13
                btnAccept.Height = 55
                btnAccept.Width = 180
                btnGetPinCode.Height = 55
                btnGetPinCode.Width = 180
                btnCheckout.Height = 55
                btnCheckout.Width = 180
                btnClearform.Height = 55
                btnClearform.Width = 180
                btnBack.Height = 55
                btnBack.Width = 180
                btnRegisterVisitor.Height = 55
                btnRegisterVisitor.Width = 180
            Case 14
                btnAccept.Height = 65
                btnAccept.Width = 185
                btnGetPinCode.Height = 65
                btnGetPinCode.Width = 185
                btnCheckout.Height = 65
                btnCheckout.Width = 185
                btnClearform.Height = 65
                btnClearform.Width = 185
                btnBack.Height = 65
                btnBack.Width = 185
                btnRegisterVisitor.Height = 65
                btnRegisterVisitor.Width = 185
            Case 16
                btnAccept.Height = 85
                btnAccept.Width = 195
                btnGetPinCode.Height = 85
                btnGetPinCode.Width = 195
                btnCheckout.Height = 85
                btnCheckout.Width = 195
                btnClearform.Height = 85
                btnClearform.Width = 195
                btnBack.Height = 85
                btnBack.Width = 195
                btnRegisterVisitor.Height = 85
                btnRegisterVisitor.Width = 195
            Case 17
                btnAccept.Height = 95
                btnAccept.Width = 200
                btnGetPinCode.Height = 95
                btnGetPinCode.Width = 200
                btnCheckout.Height = 95
                btnCheckout.Width = 200
                btnClearform.Height = 95
                btnClearform.Width = 200
                btnBack.Height = 95
                btnBack.Width = 200
                btnRegisterVisitor.Height = 95
                btnRegisterVisitor.Width = 200
            Case 18
                btnAccept.Height = 105
                btnAccept.Width = 205
                btnGetPinCode.Height = 105
                btnGetPinCode.Width = 205
                btnCheckout.Height = 105
                btnCheckout.Width = 205
                btnClearform.Height = 105
                btnClearform.Width = 205
                btnBack.Height = 105
                btnBack.Width = 205
                btnRegisterVisitor.Height = 105
                btnRegisterVisitor.Width = 205
            Case 19
                btnAccept.Height = 115
                btnAccept.Width = 210
                btnGetPinCode.Height = 115
                btnGetPinCode.Width = 210
                btnCheckout.Height = 115
                btnCheckout.Width = 210
                btnClearform.Height = 115
                btnClearform.Width = 210
                btnBack.Height = 115
                btnBack.Width = 210
                btnRegisterVisitor.Height = 115
                btnRegisterVisitor.Width = 210
            Case 20
                btnAccept.Height = 120
                btnAccept.Width = 215
                btnGetPinCode.Height = 120
                btnGetPinCode.Width = 215
                btnCheckout.Height = 120
                btnCheckout.Width = 215
                btnClearform.Height = 120
                btnClearform.Width = 215
                btnBack.Height = 120
                btnBack.Width = 215
                btnRegisterVisitor.Height = 120
                btnRegisterVisitor.Width = 215

            ' Any value without its own case, for example 15 or 0, gets 75 by 190.
            Case Else
                btnAccept.Height = 75
                btnAccept.Width = 190
                btnGetPinCode.Height = 75
                btnGetPinCode.Width = 190
                btnCheckout.Height = 75
                btnCheckout.Width = 190
                btnClearform.Height = 75
                btnClearform.Width = 190
                btnBack.Height = 75
                btnBack.Width = 190
                btnRegisterVisitor.Height = 75
                btnRegisterVisitor.Width = 190
        End Select

        ' This variable is later reused to hold a pixel offset, not a count.
        Dim activeFieldCount As Integer = fields.GetActiveFieldsCount()


        'height of each line
        Dim itemHeight As Integer = 40
        ' itemHeight keeps 40 for any ControlSizeAtKiosk value not listed here.
        Select Case _localSettings.ControlSizeAtKiosk
            Case SolveZoLocalSettings.ControlSize.Medium
                itemHeight = 40
            Case SolveZoLocalSettings.ControlSize.Large
                itemHeight = 45
            Case SolveZoLocalSettings.ControlSize.XtraLarge
                itemHeight = 50
            Case SolveZoLocalSettings.ControlSize.Gigantic
                itemHeight = 70
        End Select
        'max movement is enought for 3 lines
        If activeFieldCount > 3 Then
            ' The offset is capped at three lines. For example, 5 active fields at Large give 45 *
            ' 3 = 135, while 2 fields at Medium give 40 * 2 = 80.
            activeFieldCount = itemHeight * 3
        Else
            activeFieldCount = itemHeight * activeFieldCount
        End If


        ' The label moves up by the offset. With TopAlignFields and _initialize set, LocationY is
        ' added first.
        lblPrebookedVisitors.Location = ChangeLocationY(lblPrebookedVisitors, activeFieldCount)

        ' This keeps the label below the emergency label's height. For example, an emergency
        ' height of 30 with the label at Y 20 moves the label to Y 40.
        If lblEmergency.Height > lblPrebookedVisitors.Location.Y Then lblPrebookedVisitors.Location = New Point(lblPrebookedVisitors.Location.X, lblEmergency.Height + 10)
        ' With the fingerprint panel visible in the rectangle or side-panel flag location, the
        ' label is kept below the panel's height instead. In the side-panel case it is then pushed
        ' down a further emergency height plus 5.
        If pnlFingerPrintScannerInfo.Visible AndAlso (_locationVisitorScreenSettings.FlagLocation = FlagLocationEnum.RectangleArea OrElse _
            _locationVisitorScreenSettings.FlagLocation = FlagLocationEnum.SidePanel) Then
            If pnlFingerPrintScannerInfo.Height > lblPrebookedVisitors.Location.Y Then lblPrebookedVisitors.Location = New Point(lblPrebookedVisitors.Location.X, pnlFingerPrintScannerInfo.Height + 10)
            If _locationVisitorScreenSettings.FlagLocation = FlagLocationEnum.SidePanel Then lblPrebookedVisitors.Top = lblPrebookedVisitors.Top + lblEmergency.Height + 5
        Else
            If lblEmergency.Height > lblPrebookedVisitors.Location.Y Then lblPrebookedVisitors.Location = New Point(lblPrebookedVisitors.Location.X, lblEmergency.Height + 10)
        End If

        ' The combo box keeps its X and sits directly under the label, at label Y plus label
        ' height.
        cbPrebookedVisitors.Location = ChangeLocationY(lblPrebookedVisitors, cbPrebookedVisitors, False)
        ' pnlUDF starts 15 pixels above the combo box's bottom. If the label is hidden, pnlUDF
        ' takes the label's top.
        If lblPrebookedVisitors.Visible Then
            pnlUDF.Top = cbPrebookedVisitors.Bottom - 15
        Else
            pnlUDF.Top = lblPrebookedVisitors.Top
        End If
        ' For an "L1" field with a non-empty default from _LoginWithLogoUi, pnlUDF goes to 110.
        ' The prebook check below does not depend on the field, so when it holds it replaces that
        ' 110 with combo bottom minus 60.
        For Each field As UserDefinedField In userDefinedFields
            If field.ID = "L1" AndAlso _LoginWithLogoUi IsNot Nothing AndAlso _LoginWithLogoUi._Udfdefaultvalue <> "" Then
                pnlUDF.Top = 110
            End If

            'Only Move pnlUDF position enough for 1 Line of prebook field
            With _globalSettings
                ' Any one of these prebook options is enough to pull pnlUDF up to 60 pixels above
                ' the combo box's bottom.
                If .ShowPrebookDropDownAndSuggestPrebookedVisitor OrElse .ShowNewPrebookedVisitor _
                    OrElse .ShowExistingPrebookedVisitor OrElse .SelectFromPrebookedUsers _
                    OrElse .SelectFromPrebookedUsersOnlySuggest OrElse .DoNotShowPrebookedDropdownSuggestFromPrebookedAtExactMatch Then
                    pnlUDF.Top = cbPrebookedVisitors.Bottom - 60
                End If

            End With

        Next
        ' The ID-number field is shown only when kiosk ID scanning is on and the pre-booked combo
        ' box is not visible. The same condition guards its setup below and its width scaling in
        ' InitFieldSize.
        _isShowVisitorIDNumber = _localSettings.ActivateIDScanFunctionAtKiosk AndAlso Not cbPrebookedVisitors.Visible
        lblVisitorIDNumber.Visible = _isShowVisitorIDNumber
        udfVisitorIDNumber.Visible = _isShowVisitorIDNumber
        'switch ID scan function on Kiosk at location
        If _localSettings.ActivateIDScanFunctionAtKiosk AndAlso Not cbPrebookedVisitors.Visible Then
            ' The field is registered in _listOfControl along with the other input controls.
            udfVisitorIDNumber.Init(fields.VisitorIDNumberField7, 0)
            _listOfControl.Add(udfVisitorIDNumber)
            Dim newsize As Size
            ' A single line of sample text in the visitor-name font gives one text line's height;
            ' 8 pixels are added as padding. For example, a measured height of 20 gives 28.
            newsize = TextRenderer.MeasureText("dummy", txtVisitorName.Font, New Size(Integer.MaxValue, Integer.MaxValue), TextFormatFlags.SingleLine)
            udfVisitorIDNumber.Height = newsize.Height + 8
            ' Case 1 shifts the ID label by the same offset as the pre-booked label. Case 2 puts
            ' the ID controls in the pre-booked controls' place and stacks the no-match label and
            ' register button under them, 12 pixels apart.
            If (lblPrebookedVisitors.Visible = True) Then
                '1: Visitor's pre-booked =True and Visitor's ID Scan =True
                lblVisitorIDNumber.Location = ChangeLocationY(lblVisitorIDNumber, activeFieldCount)
                ' With IsLabelLocation False, the field keeps its X and sits directly under its
                ' label.
                udfVisitorIDNumber.Location = ChangeLocationY(lblVisitorIDNumber, udfVisitorIDNumber, False)
            Else
                '2: Visitor's pre-booked =False and Visitor's ID Scan =True
                lblVisitorIDNumber.Location = lblPrebookedVisitors.Location
                udfVisitorIDNumber.Location = cbPrebookedVisitors.Location
                ' The no-match label is placed 12 pixels below the ID field's bottom edge.
                lblNoMatchFound.Top = udfVisitorIDNumber.Top + udfVisitorIDNumber.Height + 12
                lblNoMatchFound.Left = lblVisitorIDNumber.Left
                ' The register button is then placed 12 pixels below the no-match label.
                btnRegisterVisitor.Top = lblNoMatchFound.Top + lblNoMatchFound.Height + 12
                btnRegisterVisitor.Left = lblNoMatchFound.Left
            End If
            ' When the ID field is shown, this replaces every earlier pnlUDF top with a position
            ' 15 pixels below the ID field.
            pnlUDF.Top = udfVisitorIDNumber.Bottom + 15
        End If

        ' pnlUDF's width and top are set before InitUserDefinedFields is called; its Left is set
        ' after the call returns.
        pnlUDF.Width = cbPrebookedVisitors.Width + 100
        InitUserDefinedFields(mode)
        ' align with pre-booked visitors
        pnlUDF.Left = cbPrebookedVisitors.Left
        pnlMultiLogin.Left = cbPrebookedVisitors.Left
        btnAccept.Left = cbPrebookedVisitors.Left
        btnGetPinCode.Left = cbPrebookedVisitors.Left
        ' btnClearform and btnCheckout are not aligned to the combo box here; they only received
        ' the ChangeLocationX shift above.
        LocationClearLogoutBtn()
    End Sub
#End Region

#Region "InitFixedLables, SetLabelSizeByText"
    ''' <summary>
    ''' The emergency and Selvera labels are resized to their text, then moved left by the growth so
    ''' their right edge stays put.
    ''' </summary>
    Private Sub InitFixedLables()
        ' This sets the size of the labels
        ' einblenden laut Einstellungen im Auswahldialog yes/no
        ' With this you can deactivate the "Emergency!"-button
        Dim currentWidth As Integer = lblEmergency.Width
        ' For example, a label that grows from 100 to 140 wide moves 40 pixels left, so its right
        ' edge stays at the same X.
        SetLabelSizeByText(lblEmergency)
        lblEmergency.Location = New Point(lblEmergency.Location.X - (lblEmergency.Width - currentWidth), lblEmergency.Location.Y)
        ' The emergency label's visibility follows the local kiosk setting; the Selvera label's
        ' visibility is not changed here.
        lblEmergency.Visible = VisitorApplication.Singleton.LocalSettings.ActivateEmergencyListFunctionAtKiosk
        currentWidth = lblSelvera.Width
        SetLabelSizeByText(lblSelvera)
        lblSelvera.Location = New Point(lblSelvera.Location.X - (lblSelvera.Width - currentWidth), lblSelvera.Location.Y)

        ' labels for camera
        lblCamInfo.Font = New Font("Arial", 9.75, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        ' The camera info label matches the logo's width and fills pnlCam from its own top down to
        ' the panel's bottom.
        lblCamInfo.Width = picLogo.Width
        lblCamInfo.Height = pnlCam.Height - lblCamInfo.Top
    End Sub

    ''' <summary>
    ''' The label's current width is passed as the measuring bound and the height is left unbounded.
    ''' The measured height is used as is, and 16 pixels are added to the width. For example, a
    ''' measured size of 84 by 18 gives 100 by 18. ByRef is not needed to change a reference-type
    ''' label's properties.
    ''' </summary>
    Private Sub SetLabelSizeByText(ByRef lbl As Label, Optional ByVal format As TextFormatFlags = TextFormatFlags.SingleLine)
        Dim newsize As Size = New Size(lbl.Width, Integer.MaxValue)
        newsize = TextRenderer.MeasureText(lbl.Text, lbl.Font, newsize, format)
        lbl.Height = newsize.Height
        lbl.Width = newsize.Width + 16
    End Sub

#End Region

#Region "Custom init field, size ,change udf width, font ,"
    ''' <summary>
    ''' GetWindowsSizeFactor scales the widths of the combo box and, under the same condition used
    ''' in InitFieldsLocation, the ID field. Assigning Integer times Single back to Width rounds, so
    ''' a width of 300 at factor 1.25 becomes 375.
    ''' </summary>
    Private Sub InitFieldSize()

        Dim factor As Single = GetWindowsSizeFactor()

        cbPrebookedVisitors.Width = cbPrebookedVisitors.Width * factor
        If _localSettings.ActivateIDScanFunctionAtKiosk AndAlso Not cbPrebookedVisitors.Visible Then udfVisitorIDNumber.Width = udfVisitorIDNumber.Width * factor
    End Sub

    ''' <summary>
    ''' Walks the control tree recursively and multiplies the width of each UserDefinedFieldControl
    ''' by the factor. A control with an empty Name is skipped along with all of its children. Named
    ''' controls of any type are searched, including the UDF controls themselves.
    ''' </summary>
    Private Sub ChangeUDFWidth(ByVal parentCtr As Control, ByVal width As Single)
        For Each Ctr As Control In parentCtr.Controls

            If Ctr.Name <> "" Then
                If TypeOf (Ctr) Is UserDefinedFieldControl Then
                    Ctr.Width = Ctr.Width * width

                End If
                ChangeUDFWidth(Ctr, width)

            End If
        Next
    End Sub
    ''' <summary>
    ''' Every font on the form is scaled first. The three labels are then reset to the configured
    ''' font and size, so they are not scaled.
    ''' </summary>
    Private Sub InitFontSize()
        Common.Helper.ChangeFontSize(Me, GetWindowsSizeFactor())

        lblPrebookedVisitors.Font = New System.Drawing.Font(_locationVisitorScreenSettings.Font_Name, _locationVisitorScreenSettings.FontSize)
        lblVisitorIDNumber.Font = New System.Drawing.Font(_locationVisitorScreenSettings.Font_Name, _locationVisitorScreenSettings.FontSize)
        lblNoMatchFound.Font = New System.Drawing.Font(_locationVisitorScreenSettings.Font_Name, _locationVisitorScreenSettings.FontSize)
    End Sub

    ''' <summary>
    ''' Change Location X by the location setting when fields are right aligned
    ''' </summary>
    ''' <param name="ctrl"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function ChangeLocationX(ByVal ctrl As Control) As Point

        ' The shift applies only while _initialize is set, so calling this outside initialisation
        ' returns the control's point unchanged.
        If _locationVisitorScreenSettings.RightAlignFields AndAlso _initialize Then
            Return New Point(ctrl.Location.X + _locationVisitorScreenSettings.LocationX, ctrl.Location.Y)
        Else
            Return New Point(ctrl.Location.X, ctrl.Location.Y)
        End If

    End Function
    Private Function ChangeLocationY(ByVal ctrl As Control, ByVal stepAsMove As Integer) As Point
        ' The offset is subtracted, so a positive step moves the control up. For example, Y 200
        ' with LocationY 50 and a step of 120 gives 130, or 80 when top alignment or _initialize
        ' is off.
        If _locationVisitorScreenSettings.TopAlignFields AndAlso _initialize Then
            Return New Point(ctrl.Location.X, ctrl.Location.Y + _locationVisitorScreenSettings.LocationY - stepAsMove)
        Else
            Return New Point(ctrl.Location.X, ctrl.Location.Y - stepAsMove)
        End If
    End Function

    ''' <summary>
    ''' Change Location Y of control as this control is combobox, its  vertical center match with top of Label
    ''' </summary>
    ''' 
    ''' <param name="lbl"></param>
    ''' <param name="ctrl"></param>
    ''' <param name="IsLabelLocation">Are you change label location or control location</param>
    ''' 
    ''' <returns></returns>
    ''' 
    ''' <remarks></remarks>
    Private Function ChangeLocationY(ByVal lbl As Label, ByVal ctrl As Control, ByVal IsLabelLocation As Boolean) As Point
        ' True returns the label's X and a Y 12 pixels below the control's bottom. False returns
        ' the control's X and a Y directly under the label's bottom, whatever the summary above
        ' says about vertical centring.
        If IsLabelLocation Then
            Return New Point(lbl.Location.X, ctrl.Location.Y + ctrl.Height + 3 + 9)
        Else
            Return New Point(ctrl.Location.X, lbl.Location.Y + lbl.Height)
        End If
    End Function

#End Region

End Class
