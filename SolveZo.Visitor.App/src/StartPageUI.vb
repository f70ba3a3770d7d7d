' Start page of a visitor kiosk that shows a row of tiles (staff, visitor, QR guide, queues, PIN,
' courier, web browser) and hands each choice to its host by raising an event. The constructor
' styles the tiles from the location's screen settings and wires each tile's picture box and link
' to one handler. The host calls ShowMe, which sets the texts, decides which tile panels are
' visible from its flags and the local settings, then sizes and centres the tile strip. Most
' handlers hide the control before raising their event, so the host can show the next page.
' Visitor-style tiles route through the pass check page first when that setting is on.
Imports SolveZo.BusinessObjects

''' <summary>
''' User control whose only outputs are the events below; it never opens another page itself.
''' </summary>
Public Class StartPageUI

#Region " Event "
    Public Event ShowCovidPassCheckPage()
    ''' <summary>
    ''' The mode is empty for a plain sign-in and "pin" for the register-visit and courier tiles.
    ''' </summary>
    Public Event ShowVisitorPage(ByVal mode As String)
    ''' <summary>
    ''' Every handler in this control passes True for isFromStartPage.
    ''' </summary>
    Public Event ShowSignoutPage(ByVal isFromStartPage As Boolean)
    Public Event ShowStaffPage(ByVal isFromStartPage As Boolean)
    Public Event ShowQrCodeGuidePage()
    Public Event SaveQueueVisitor()
    Public Event ShowQueueMessageUIPage()
    Public Event ShowEnterPinCodePage(ByVal PinCodesecurity As Boolean, ByVal isFromStartPage As Boolean)
    Public Event ShowTicketKioskPage(ByVal isFromStartPage As Boolean)
    Public Event ShowLogoPage()
    Public Event ShowWebBrowserPage(ByVal isFromStartPage As Boolean)
#End Region

#Region " Member fields "

''' <summary>
''' Supplied by the host; read on every ShowMe and click, so setting changes made to this object
''' between calls take effect on the next one.
''' </summary>
Private _localSettings As SolveZoLocalSettings
''' <summary>
''' Never Nothing after the constructor, because a default instance is created when the location has
''' no entry.
''' </summary>
Private _locationVisitorScreenSettings As LocationVisitorScreenSettings
Dim UserDefinedFields As UserDefinedListValue
''' <summary>
''' Set only in the visitor tile handlers, which recompute it on each click before reading it.
''' </summary>
Dim islogopage As Boolean
#End Region

#Region " Constructor "

Public Sub New(ByVal localSettings As SolveZoLocalSettings)

        'Designer Control init
        InitializeComponent()
        _localSettings = localSettings

        ' Picks the screen settings whose LocationID matches this kiosk's location id;
        ' FirstOrDefault gives Nothing when no entry matches.
        _locationVisitorScreenSettings = VisitorApplication.Singleton.GlobalSettings.LocationVisitorScreen.Where(Function(l) l.LocationID = VisitorApplication.Singleton.LocalSettings.LocationId).FirstOrDefault
        ' The fallback keeps the font and colour reads below from failing on Nothing; it carries
        ' only the location id and the type's own defaults.
        If _locationVisitorScreenSettings Is Nothing = True Then
            _locationVisitorScreenSettings = New LocationVisitorScreenSettings
            _locationVisitorScreenSettings.LocationID = VisitorApplication.Singleton.LocalSettings.LocationId
        End If
        ' The Back button sits on the sign-in/sign-out sub-panel shown by VisitorPageOption, so
        ' only it gets the configured font.
        btnBack.Font = New System.Drawing.Font(_locationVisitorScreenSettings.Font_Name, _locationVisitorScreenSettings.FontSize)
        ' Each colour is applied only when it differs from the default (empty) Color, so an unset
        ' colour leaves the designer's colour in place.
        If _locationVisitorScreenSettings.ForeColor.ActualColor <> Nothing Then
            lnkVisitor.LinkColor = _locationVisitorScreenSettings.ForeColor.ActualColor
        End If

        If _locationVisitorScreenSettings.ForeColor.ActualColor <> Nothing Then
            lnkVisitQueue.LinkColor = _locationVisitorScreenSettings.ForeColor.ActualColor
        End If

        If _locationVisitorScreenSettings.ForeColor.ActualColor <> Nothing Then
            lnkStaff.LinkColor = _locationVisitorScreenSettings.ForeColor.ActualColor
        End If

        If _locationVisitorScreenSettings.ForeColor.ActualColor <> Nothing Then
            lnkQrCode.LinkColor = _locationVisitorScreenSettings.ForeColor.ActualColor
        End If

        If _locationVisitorScreenSettings.ForeColor.ActualColor <> Nothing Then
            lnkSignIn.LinkColor = _locationVisitorScreenSettings.ForeColor.ActualColor
        End If

        If _locationVisitorScreenSettings.ForeColor.ActualColor <> Nothing Then
            lnkSignout.LinkColor = _locationVisitorScreenSettings.ForeColor.ActualColor
        End If
        If _locationVisitorScreenSettings.ForeColor.ActualColor <> Nothing Then
            lnkSimpleQueue.LinkColor = _locationVisitorScreenSettings.ForeColor.ActualColor
        End If
        If _locationVisitorScreenSettings.ForeColor.ActualColor <> Nothing Then
            lnkGetPinCode.LinkColor = _locationVisitorScreenSettings.ForeColor.ActualColor
        End If
        If _locationVisitorScreenSettings.ForeColor.ActualColor <> Nothing Then
            lnkPinSignIn.LinkColor = _locationVisitorScreenSettings.ForeColor.ActualColor
        End If
        If _locationVisitorScreenSettings.ForeColor.ActualColor <> Nothing Then
            lnkCourier.LinkColor = _locationVisitorScreenSettings.ForeColor.ActualColor
        End If
        If _locationVisitorScreenSettings.ForeColor.ActualColor <> Nothing Then
            lnkWebBrowser.LinkColor = _locationVisitorScreenSettings.ForeColor.ActualColor
        End If
        If _locationVisitorScreenSettings.ForeColor.ActualColor <> Nothing Then
            btnBack.ForeColor = _locationVisitorScreenSettings.ForeColor.ActualColor
        End If
        ' The button and border colours are checked separately from ForeColor, so any of the three
        ' may be set alone.
        If _locationVisitorScreenSettings.ButtonColor.ActualColor <> Nothing Then
            btnBack.BackColor = _locationVisitorScreenSettings.ButtonColor.ActualColor
        End If
        If _locationVisitorScreenSettings.ButtonBorderColor.ActualColor <> Nothing Then
            btnBack.ExtraBorderColor = _locationVisitorScreenSettings.ButtonBorderColor.ActualColor
        End If
        ' Handlers are attached here, after InitializeComponent has created the controls; only
        ' btnBack uses a Handles clause.
        AddHandler pbVisitor.Click, AddressOf pbVisitor_Click
        AddHandler lnkVisitor.LinkClicked, AddressOf lnkVisitor_LinkClicked
        AddHandler pbStaff.Click, AddressOf pbStaff_Click
        AddHandler lnkStaff.LinkClicked, AddressOf lnkStaff_LinkClicked
        AddHandler pbQrCode.Click, AddressOf QrCodeGuide_Click
        AddHandler lnkQrCode.LinkClicked, AddressOf QrCodeGuide_Click
        AddHandler pbSignIn.Click, AddressOf pbSignIn_Click
        AddHandler lnkSignIn.LinkClicked, AddressOf lnkSignIn_LinkClicked
        AddHandler pbSignout.Click, AddressOf pbSignout_Click
        AddHandler lnkSignout.LinkClicked, AddressOf lnkSignout_LinkClicked
        AddHandler pbSimpleQueue.Click, AddressOf pbSimpleQueueVisitor_Click
        AddHandler lnkSimpleQueue.LinkClicked, AddressOf lnkSimpleQueueVisitor_LinkClicked
        AddHandler pbGetPinCode.Click, AddressOf pbGetPin_Click
        AddHandler lnkGetPinCode.LinkClicked, AddressOf lnkGetPin_LinkClicked

        ' A link's LinkClicked can share a handler typed for EventArgs because VB relaxes the
        ' delegate signature, so both controls of a tile run the same code.
        AddHandler pbPinSignIn.Click, AddressOf pbPinSignIn_Click
        AddHandler lnkPinSignIn.LinkClicked, AddressOf pbPinSignIn_Click
        AddHandler pbCourier.Click, AddressOf pbCourier_Click
        AddHandler lnkCourier.LinkClicked, AddressOf pbCourier_Click
        AddHandler pbVisitQueue.Click, AddressOf pbVisitQueue_Click
        AddHandler lnkVisitQueue.LinkClicked, AddressOf pbVisitQueue_Click
        AddHandler pbWebBrowser.Click, AddressOf pbWebBrowser_Click
        AddHandler lnkWebBrowser.LinkClicked, AddressOf pbWebBrowser_Click


    End Sub

#End Region


#Region " Functionalty "

#Region " Set Language "

''' <summary>
''' Some keys are element ids and others are plain phrases; each must exist in the language data
''' under exactly this spelling for the link text to be found.
''' </summary>
Public Sub SetLanguage(ByVal langauge As VisitorLanguage)

        lnkStaff.Text = langauge.GetElementValue("ElemId_StaffButton")
        lnkVisitor.Text = langauge.GetElementValue("ElemId_VisitorButton")
        lnkQrCode.Text = langauge.GetElementValue("In/Out with QR")

        lnkSignIn.Text = langauge.GetElementValue("CheckIn")
        lnkSignout.Text = langauge.GetElementValue("CheckOut")
        btnBack.Text = langauge.GetElementValue("BackButton")
        lnkSimpleQueue.Text = langauge.GetElementValue("QueueButton")
        lnkGetPinCode.Text = langauge.GetElementValue("Register visit")
        lnkPinSignIn.Text = langauge.GetElementValue("SignIn")
        lnkCourier.Text = langauge.GetElementValue("Courier")
        lnkVisitQueue.Text = langauge.GetElementValue("Ticket Kiosk")
        lnkWebBrowser.Text = langauge.GetElementValue("Web Browser")
    End Sub

#End Region

#Region " Show this user control "

    ''' <summary>
    ''' The three Boolean flags gate the staff, visitor, queue and PIN/courier tiles together with
    ''' the local settings; the QR, web-browser and pin-mode visitor rules read only local settings.
    ''' </summary>
    Public Sub ShowMe(ByVal langauge As VisitorLanguage, ByVal isStaffModuleActivated As Boolean, ByVal isVisitorFunctionActivated As Boolean, ByVal isCallActivated As Boolean, ByVal isQueueVisitorActivated As Boolean, ByVal isGetPinCodeSigninActivates As Boolean)

        SetLanguage(langauge)

        ' Resets to the tile strip in case a previous visit left the sign-in/sign-out sub-panel
        ' open.
        pnlSignInOut.Visible = False
        fpnlButtons.Visible = True

        ' Set before the panel checks because a child control's Visible reads False while its
        ' parent is hidden, which would make the width sum below zero.
        Me.Visible = True

        pnlStaff.Visible = isStaffModuleActivated
        ' The visitor tile and the register-visit tile exclude each other: the PIN security
        ' setting turns the visitor tile off and the other on.
        pnlVisitor.Visible = isVisitorFunctionActivated AndAlso _localSettings.ActivateGetPinCodeSecurityModule = False
        pnlQrCode.Visible = _localSettings.ActivateQrCodeGuidIconatKiosk
        pnlSimpleQueue.Visible = isQueueVisitorActivated AndAlso _localSettings.ActivateQueueModule AndAlso _localSettings.ActivateSimpleQueueModule
        pnlVisitQueue.Visible = isQueueVisitorActivated AndAlso _localSettings.ActivateQueueModule AndAlso _localSettings.ActivateVisitQueueModule
        pnlGetPinCode.Visible = isGetPinCodeSigninActivates AndAlso _localSettings.ActivateGetPinCodeSecurityModule
        ' PIN sign-in appears for PIN security, or for courier security only when the courier PIN
        ' setting is also on.
        pnlPinSignIn.Visible = isGetPinCodeSigninActivates AndAlso (_localSettings.ActivateGetPinCodeSecurityModule OrElse (_localSettings.ActivateCourierSecurityModule AndAlso _localSettings.ActivateCourierPinCodeSecurityModule))
        pnlCourier.Visible = isGetPinCodeSigninActivates AndAlso _localSettings.ActivateCourierSecurityModule
        PnlWebBrowser.Visible = _localSettings.ActivateWebSiteKiosk


        ' Each visible tile adds its width plus 7 for spacing; e.g. three 150-wide tiles give 3 ×
        ' 157 = 471.
        Dim tmpWidth As Integer = 0
        If pnlStaff.Visible = True Then tmpWidth += pnlStaff.Width + 7
        If pnlVisitor.Visible = True Then tmpWidth += pnlVisitor.Width + 7
        If pnlQrCode.Visible = True Then tmpWidth += pnlQrCode.Width + 7
        If pnlSimpleQueue.Visible = True Then tmpWidth += pnlSimpleQueue.Width + 7
        If pnlVisitQueue.Visible = True Then tmpWidth += pnlVisitQueue.Width + 7
        If pnlGetPinCode.Visible = True Then tmpWidth += pnlGetPinCode.Width + 7
        If pnlPinSignIn.Visible = True Then tmpWidth += pnlPinSignIn.Width + 7
        If pnlCourier.Visible = True Then tmpWidth += pnlCourier.Width + 7
        If PnlWebBrowser.Visible = True Then tmpWidth += PnlWebBrowser.Width + 7
        ' Hidden tiles do not count, so the strip shrinks to fit the tiles actually shown.
        fpnlButtons.Width = tmpWidth
        ' The control's height follows the strip, leaving 10 spare.
        Me.Height = fpnlButtons.Height + 10

        ' Centres the strip with integer division; a 1000-wide control and 471-wide strip give
        ' Left = (1000 - 471) \ 2 = 264.
        fpnlButtons.Left = (Me.Width - fpnlButtons.Width) \ 2

        ' Raises the control above sibling pages the host may have left in the same container.
        Me.BringToFront()

    End Sub
#End Region

#Region " Visitor "

    ''' <summary>
    ''' Shared by both visitor tile handlers once the logo page has been ruled out.
    ''' </summary>
    Private Sub VisitorPageOption()
        ' In manual sign-out mode the control stays visible and swaps the tile strip for the
        ' sign-in/sign-out sub-panel at the top, shrinking to its height; btnBack swaps back.
        ' Otherwise the pass check comes first when both visitor login and the pass check are on,
        ' else the visitor page opens in plain mode.
        If _localSettings.ActivateManuallySignOutAtKiosk Then
            pnlSignInOut.Top = 0
            Me.Height = pnlSignInOut.Height + 10
            fpnlButtons.Visible = False
            pnlSignInOut.Visible = True
        ElseIf _localSettings.ActivateVisitorLoginFunctionAtKiosk AndAlso _localSettings.ActivateCovidPassCheckAtKiosk Then 'event/condition check
            Me.Visible = False
            RaiseEvent ShowCovidPassCheckPage()
        Else
            ' Hidden before raising so the host's next page is not covered by this control.
            Me.Visible = False
            RaiseEvent ShowVisitorPage("")
        End If
    End Sub

    Private Sub pbVisitor_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The logo page is used when the first list field is active and any of its values has a
        ' logo image, unless the pass check is on: that check comes first, as on every other
        ' sign-in tile. Otherwise the normal visitor flow runs. The flag is reset on every click.
        islogopage = False
        ' Every value in the list is checked with no early exit; one value with a logo image is
        ' enough.
        If VisitorApplication.Singleton.GlobalSettings.UserDefinedFields.ListField1.Active Then
            For Each item As UserDefinedListValue In VisitorApplication.Singleton.GlobalSettings.UserDefinedFields.ListField1.List.Values
                If item.Logoimage IsNot Nothing Then
                    islogopage = True
                End If
            Next
        End If
        ' The control is not hidden before ShowLogoPage is raised, unlike the routes in
        ' VisitorPageOption.
        If islogopage = True AndAlso Not _localSettings.ActivateCovidPassCheckAtKiosk Then
            RaiseEvent ShowLogoPage()
            Exit Sub
        Else
            VisitorPageOption()
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Same decision as the picture-box handler above; the two must be kept in step when either
    ''' changes.
    ''' </summary>
    Private Sub lnkVisitor_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        islogopage = False
        If VisitorApplication.Singleton.GlobalSettings.UserDefinedFields.ListField1.Active Then
            For Each item As UserDefinedListValue In VisitorApplication.Singleton.GlobalSettings.UserDefinedFields.ListField1.List.Values
                If item.Logoimage IsNot Nothing Then
                    islogopage = True
                End If
            Next
        End If
        If islogopage = True AndAlso Not _localSettings.ActivateCovidPassCheckAtKiosk Then
            RaiseEvent ShowLogoPage()
            Exit Sub
        Else
            VisitorPageOption()
            Exit Sub
        End If

    End Sub

#End Region

#Region " Staff "

    ''' <summary>
    ''' Staff entry needs no pass check and ignores the visitor settings.
    ''' </summary>
    Private Sub pbStaff_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.Visible = False
        RaiseEvent ShowStaffPage(True)
    End Sub

#End Region

#Region " Staff "

    Private Sub lnkStaff_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        Me.Visible = False
        RaiseEvent ShowStaffPage(True)
    End Sub

#End Region


#Region " Guide Qr code "

    ''' <summary>
    ''' Attached to both the picture box and the link of the QR tile.
    ''' </summary>
    Private Sub QrCodeGuide_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.Visible = False
        RaiseEvent ShowQrCodeGuidePage()
    End Sub

#End Region

#Region "Queue Save"
    ''' <summary>
    ''' Unlike the other tiles, the queue tiles leave this control visible; the host handles saving
    ''' and any next page.
    ''' </summary>
    Private Sub pbSimpleQueueVisitor_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        RaiseEvent SaveQueueVisitor()
    End Sub

    Private Sub lnkSimpleQueueVisitor_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        RaiseEvent SaveQueueVisitor()
    End Sub
#End Region


    ''' <summary>
    ''' Same as VisitorPageOption without the manual sign-out branch or the logo check, so this tile
    ''' always leaves the start page.
    ''' </summary>
    Private Sub pbSignIn_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If _localSettings.ActivateVisitorLoginFunctionAtKiosk AndAlso _localSettings.ActivateCovidPassCheckAtKiosk Then

            Me.Visible = False
            RaiseEvent ShowCovidPassCheckPage() 'event/condition check
        Else
            Me.Visible = False
            RaiseEvent ShowVisitorPage(String.Empty)
        End If
    End Sub

    Private Sub lnkSignIn_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        If _localSettings.ActivateVisitorLoginFunctionAtKiosk AndAlso _localSettings.ActivateCovidPassCheckAtKiosk Then

            Me.Visible = False
            RaiseEvent ShowCovidPassCheckPage() 'event/condition check
        Else
            Me.Visible = False
            RaiseEvent ShowVisitorPage(String.Empty)
        End If
    End Sub

    ''' <summary>
    ''' Here the pass check depends only on its own setting, not on visitor login being on, unlike
    ''' the sign-in tile.
    ''' </summary>
    Private Sub pbGetPin_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If _localSettings.ActivateCovidPassCheckAtKiosk Then
            Me.Visible = False
            RaiseEvent ShowCovidPassCheckPage() 'event/condition check
        Else
            Me.Visible = False
            RaiseEvent ShowVisitorPage("pin")
        End If

    End Sub

    Private Sub lnkGetPin_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        If _localSettings.ActivateCovidPassCheckAtKiosk Then
            Me.Visible = False
            RaiseEvent ShowCovidPassCheckPage() 'event/condition check
        Else
            Me.Visible = False
            RaiseEvent ShowVisitorPage("pin")
        End If

    End Sub

#Region "Signout"

    ''' <summary>
    ''' Goes straight to sign-out with no pass check.
    ''' </summary>
    Private Sub pbSignout_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.Visible = False
        RaiseEvent ShowSignoutPage(True)
    End Sub

    Private Sub lnkSignout_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        Me.Visible = False
        RaiseEvent ShowSignoutPage(True)
    End Sub

#End Region

    ''' <summary>
    ''' Returns from the sign-in/sign-out sub-panel to the tile strip without resizing; the height
    ''' set by VisitorPageOption stays until the next ShowMe.
    ''' </summary>
    Private Sub btnBack_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBack.Click
        pnlSignInOut.Visible = False
        fpnlButtons.Visible = True
    End Sub

#Region "Pin Sign In"

    ''' <summary>
    ''' Both arguments are True: the first is passed as the PIN security flag, the second marks the
    ''' start page as origin.
    ''' </summary>
    Private Sub pbPinSignIn_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.Visible = False
        RaiseEvent ShowEnterPinCodePage(True, True)
    End Sub

#End Region

#Region "Courier"

    ''' <summary>
    ''' With neither the pass check nor courier security on, the click does nothing and the start
    ''' page stays visible.
    ''' </summary>
    Private Sub pbCourier_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        If _localSettings.ActivateCovidPassCheckAtKiosk Then
            Me.Visible = False
            RaiseEvent ShowCovidPassCheckPage() 'event/condition check
        ElseIf _localSettings.ActivateCourierSecurityModule Then
            Me.Visible = False
            RaiseEvent ShowVisitorPage("pin")
        End If

    End Sub

#End Region
#End Region

#Region "Visit Queue"
    ''' <summary>
    ''' Both controls of the ticket kiosk tile lead here; no pass check is made.
    ''' </summary>
    Private Sub pbVisitQueue_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.Visible = False
        RaiseEvent ShowTicketKioskPage(True)
    End Sub
#End Region

#Region "Web Browser"
    ''' <summary>
    ''' Shared by the web browser tile's picture box and link; shown only when the web site kiosk
    ''' setting is on.
    ''' </summary>
    Private Sub pbWebBrowser_Click(sender As Object, e As EventArgs)
        Me.Visible = False
        RaiseEvent ShowWebBrowserPage(True)

    End Sub
#End Region

End Class
