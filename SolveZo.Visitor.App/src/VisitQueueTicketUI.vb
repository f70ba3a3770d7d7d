' Kiosk screen where a visitor picks a queue category, and optionally a subcategory, to get a
' queue ticket. The ticket is requested from a remote service, shown as a message and, if
' configured, printed. ShowMe must run first: it sets the language code and builds one button per
' distinct category id from the supplied list. A category click either fills a second panel with
' subcategory buttons or requests a ticket at once. That second panel sits at the same position
' and is switched in by z-order. A subcategory click requests the ticket with the category id kept
' from that earlier click, and a timer later hides the message and returns to the categories.
Imports SolveZo.BusinessObjects
Imports SolveZo.Common.Helper

Public Class VisitQueueTicketUI

#Region "Events"
    ''' <summary>
    ''' Raised by NavigateBack after the control hides itself, so the owner decides which screen
    ''' comes next.
    ''' </summary>
    Public Event CloseVisitQueueTicket()
#End Region
    Private _langauge As VisitorLanguage
    Private _localSettings As SolveZo.BusinessObjects.SolveZoLocalSettings
    Private _globalSetting As SolveZo.BusinessObjects.SolveZoGlobalSettings
    ''' <summary>
    ''' Scaling factor used for fonts, control sizes, spacing and button rows. It holds 1.5 and is
    ''' never reassigned in this class.
    ''' </summary>
    Private _windowsSizeFactor As Single = 1.5
    Private _GenerateVisitQueueTicket As New VisitQueueTicketSetting
    ''' <summary>
    ''' One entry per category/subcategory row. Entries with an empty subcategoryid mean the
    ''' category has no subcategory.
    ''' </summary>
    Private _CategorySubCategoryList As New List(Of VisitQueueTicketSetting)
    Dim _locationVisitorScreenSettings As LocationVisitorScreenSettings
    ''' <summary>
    ''' Unscaled vertical offset of the current button row, shared by both button builders, which
    ''' each reset it to 0 before laying out.
    ''' </summary>
    Private DynamicButtonTop As Integer = 20
    ''' <summary>
    ''' Category id remembered from the last category click that produced subcategory buttons, read
    ''' later by btnDynamicSubButton_Click. It is set back to "0" when a category issues a ticket
    ''' directly.
    ''' </summary>
    Dim categoryid As String = "0"
    ''' <summary>
    ''' Countdown of timer ticks before the ticket message is hidden; tmGenerateTicketMessage_Tick
    ''' resets it to 5 after reaching zero.
    ''' </summary>
    Dim tmtick As Integer = 5
    Private VisitQueueTicketRespond As SolveZo.BusinessObjects.VisitQueueTicketSetting.VisitQueueTicketRespond
    Private VisitQueueTicketPrintDoc As String
    ''' <summary>
    ''' Culture string sent with every ticket request. It stays empty until SetLanguage runs, which
    ''' ShowMe does before any button exists.
    ''' </summary>
    Dim _languagecode As String = String.Empty
    


    Public Sub New(ByVal localSettings As SolveZo.BusinessObjects.SolveZoLocalSettings, ByVal globalSetting As SolveZo.BusinessObjects.SolveZoGlobalSettings, ByVal locationVisitorScreenSettings As LocationVisitorScreenSettings, ByVal windowsSizeFactor As Single)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        _localSettings = localSettings
        _globalSetting = globalSetting
        _locationVisitorScreenSettings = locationVisitorScreenSettings
        ' The back handlers are attached here rather than with Handles, so they are wired only
        ' once, when the control is constructed.
        AddHandler pbNavigateBack.Click, AddressOf pbNavigateBack_Click
        AddHandler pbbackcategory.Click, AddressOf pbBackCategory_Click
        LocalizePage()

    End Sub
    ''' <summary>
    ''' Scales everything, then stacks the logo, header and both panels vertically. Both panels get
    ''' the same Top, so only their z-order decides which one is visible.
    ''' </summary>
    Private Sub LocalizePage()
        ChangeFontSize(Me, _windowsSizeFactor)
        SetControlSize(Me, _windowsSizeFactor)
        SetControlSize(pnlContainer, _windowsSizeFactor)
        SetControlSize(pnlCategory, _windowsSizeFactor)
        SetControlSize(pnlSubCategory, _windowsSizeFactor)
        SetControlSize(lblVisitQueueTicketHeader, _windowsSizeFactor)
        SetControlSize(lblTicketGenerateMessage, _windowsSizeFactor)

        CenterInFormHorizontal(pnlContainer, pnlContainer.ClientSize)
        CenterInFormHorizontal(pnlCategory, pnlCategory.ClientSize)
        CenterInFormHorizontal(pnlSubCategory, pnlSubCategory.ClientSize)
        ' Each kiosk size adds height and moves the control down. For example, Largest adds
        ' CInt(20 * 1.5) = 30 pixels and sets Top to 150. Any other value leaves both unchanged.
        Select Case _localSettings.ControlSizeAtKiosk
            Case SolveZoLocalSettings.ControlSize.Largest
                Me.Height = Me.Height + CInt(20 * _windowsSizeFactor)
                Me.Top = 150
            Case SolveZoLocalSettings.ControlSize.Large
                Me.Top = 100
                Me.Height = Me.Height + CInt(15 * _windowsSizeFactor)
            Case SolveZoLocalSettings.ControlSize.Medium
                Me.Top = 75
                Me.Height = Me.Height + CInt(10 * _windowsSizeFactor)
            Case SolveZoLocalSettings.ControlSize.Small
                Me.Height = Me.Height + CInt(5 * _windowsSizeFactor)
                Me.Top = 50
           
        End Select
        pbVisitQueue.Top = 10
        lblVisitQueueTicketHeader.Top = pbVisitQueue.Bottom + CInt(10 * _windowsSizeFactor)
        pnlCategory.Top = lblVisitQueueTicketHeader.Bottom + CInt(10 * _windowsSizeFactor)
        pnlSubCategory.Top = lblVisitQueueTicketHeader.Bottom + CInt(10 * _windowsSizeFactor)
        ' The division yields a Double that is converted back to Integer with banker's rounding.
        ' For example, a width difference of 601 gives 300.5, which becomes 300.
        lblVisitQueueTicketHeader.Left = (Me.Width - lblVisitQueueTicketHeader.Width) / 2
        lblTicketGenerateMessage.Left = (Me.Width - lblTicketGenerateMessage.Width) / 2
        lblTicketGenerateMessage.Top = (Me.Height - lblTicketGenerateMessage.Height) / 2
        pbVisitQueue.Left = (Me.Width - pbVisitQueue.Width) / 2
        ' The close arrow sits at the top-right corner, 7 pixels above the logo, and is brought to
        ' the front so the panels do not cover it.
        pbNavigateBack.Top = pbVisitQueue.Top - 7
        pbNavigateBack.Left = Me.Width - pbNavigateBack.Width - 5
        pbNavigateBack.BringToFront()
    End Sub

    Private Sub pbNavigateBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        NavigateBack()
    End Sub
    Private Sub NavigateBack()
        Me.Visible = False
        RaiseEvent CloseVisitQueueTicket()
    End Sub

    Private Sub pbBackCategory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        BackCategory()
    End Sub
    ''' <summary>
    ''' Returns to the category list by z-order only. The subcategory buttons stay in their panel
    ''' until the next category click clears them.
    ''' </summary>
    Private Sub BackCategory()
        pnlSubCategory.SendToBack()
        pnlCategory.BringToFront()
    End Sub
    ''' <summary>
    ''' Call order matters here: the language code must be set before any button can send a request.
    ''' The category buttons are rebuilt on every call, and the view is reset to categories with the
    ''' back arrow hidden.
    ''' </summary>
    Public Sub ShowMe(ByVal langauge As VisitorLanguage, ByVal isFromStartPage As Boolean, ByVal CategorySubCategoryList As List(Of VisitQueueTicketSetting))
        Me.Visible = True
        _langauge = langauge
        SetLanguage(_langauge)
        _CategorySubCategoryList = CategorySubCategoryList
        CreateTicketButton()
        pnlCategory.BringToFront()
        pnlSubCategory.SendToBack()
        pbbackcategory.Visible = False
        pbbackcategory.SendToBack()
        Me.BringToFront()
    End Sub

    Public Sub SetLanguage(ByVal langauge As VisitorLanguage)
        lblVisitQueueTicketHeader.Text = langauge.GetElementValue("What are you interested in?")
        ' Maps the language's three-letter code to the culture string passed to the ticket
        ' service. Unknown codes fall back to "en-US".
        Select Case langauge.GetElementValue("Code")
            Case "eng"
                _languagecode = "en-US"
            Case "swe"
                _languagecode = "sv-SE"
            Case "no"
                _languagecode = "no-NO"
            Case "den"
                _languagecode = "de-DK"
            Case "ger"
                _languagecode = "ge-DE"
            Case "aus"
                _languagecode = "au-AT"
            Case "pol"
                _languagecode = "po-PL"
            Case "fin"
                _languagecode = "fi-FI"
            Case "lat"
                _languagecode = "la-LV"
            Case "est"
                _languagecode = "es-EE"
            Case "itl"
                _languagecode = "it-IT"
            Case Else
                _languagecode = "en-US"
        End Select
    End Sub


    ''' <summary>
    ''' Builds one button per distinct categoryid in list order, using the first row's categoryname
    ''' as the label. The buttons are laid out in two columns.
    ''' </summary>
    Public Sub CreateTicketButton()
        Dim btnVisitqueueticket As VisitQueueTicketSetting
        btnVisitqueueticket = New VisitQueueTicketSetting
        Dim btnCount As Integer = 1
        DynamicButtonTop = 0
        ' Used only as a set of category ids already turned into buttons. Every entry stores the
        ' same empty setting object.
        Dim dicAllCategory As New VisitQueueTicketSetting.DictionaryString
        

        If pnlCategory.Controls.Count > 0 Then
            ClearDynamicButtons(pnlCategory)
        End If

        For Each VisitQueueTicketSetting As VisitQueueTicketSetting In _CategorySubCategoryList
            If Not dicAllCategory.ContainsKey(VisitQueueTicketSetting.categoryid) Then
                Dim btnname As String = VisitQueueTicketSetting.categoryname
                Dim navigateButton As New Alnovik.ApplicationFramework.VisualButton
                navigateButton.Name = btnname
                navigateButton.Text = btnname
                navigateButton.Tag = VisitQueueTicketSetting.categoryid
                navigateButton.Font = New Font(_locationVisitorScreenSettings.Font_Name, _locationVisitorScreenSettings.FontSize)
                ' Comparing a Color with Nothing compares it with the default Color value. An
                ' unset setting therefore keeps the button's own color.
                If _locationVisitorScreenSettings.ForeColor.ActualColor <> Nothing Then navigateButton.ForeColor = _locationVisitorScreenSettings.ForeColor.ActualColor
                If _locationVisitorScreenSettings.ButtonColor.ActualColor <> Nothing Then navigateButton.BackColor = _locationVisitorScreenSettings.ButtonColor.ActualColor
                If _locationVisitorScreenSettings.ButtonBorderColor.ActualColor <> Nothing Then navigateButton.ExtraBorderColor = _locationVisitorScreenSettings.ButtonBorderColor.ActualColor
                ' Fixed pixel sizes per configured button size, before scaling. Any value not
                ' listed gets 85 by 200.
                Select Case _locationVisitorScreenSettings.ButtonSize
                    Case KioskButtonSize.Small
                        navigateButton.Height = 45
                        navigateButton.Width = 180
                    Case KioskButtonSize.Medium
                        navigateButton.Height = 55
                        navigateButton.Width = 185
                    Case KioskButtonSize.Large
                        navigateButton.Height = 65
                        navigateButton.Width = 190
                    Case KioskButtonSize.ExtremlyLarge
                        navigateButton.Height = 75
                        navigateButton.Width = 195
                    Case KioskButtonSize.ExtremlyLarge_Height16
                        navigateButton.Height = 95
                        navigateButton.Width = 205
                    Case KioskButtonSize.ExtremlyLarge_Height17
                        navigateButton.Height = 105
                        navigateButton.Width = 210
                    Case KioskButtonSize.ExtremlyLarge_Height18
                        navigateButton.Height = 115
                        navigateButton.Width = 215
                    Case KioskButtonSize.ExtremlyLarge_Height19
                        navigateButton.Height = 120
                        navigateButton.Width = 220
                    Case KioskButtonSize.ExtremlyLarge_Height20
                        navigateButton.Height = 125
                        navigateButton.Width = 225
                    Case Else
                        navigateButton.Height = 85
                        navigateButton.Width = 200
                End Select
                SetControlSize(navigateButton, _windowsSizeFactor)
                ' Odd-numbered buttons are centred in the left half and even-numbered ones in the
                ' right half. The row offset advances by 80 only after an even button, so each
                ' pair shares a row. Example: with Me.Width 800 and a button 200 wide, the first
                ' button's Left is (400 - 200) / 2 = 100 and the second's is 500. The third button
                ' goes on a row CInt(80 * 1.5) = 120 pixels lower.
                If (btnCount Mod 2 = 0) Then
                    navigateButton.Left = ((Me.Width / 2) - navigateButton.Width) / 2 + Me.Width / 2
                    navigateButton.Top = lblVisitQueueTicketHeader.Bottom + CInt(DynamicButtonTop * _windowsSizeFactor)
                    DynamicButtonTop = DynamicButtonTop + 80
                Else
                    navigateButton.Left = ((Me.Width / 2) - navigateButton.Width) / 2
                    navigateButton.Top = lblVisitQueueTicketHeader.Bottom + CInt(DynamicButtonTop * _windowsSizeFactor)
                End If
                AddHandler navigateButton.Click, AddressOf btnDynamicButton_Click
                pnlCategory.Controls.Add(navigateButton)
                btnCount += 1
                dicAllCategory.Add(VisitQueueTicketSetting.categoryid, btnVisitqueueticket)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Snapshots the controls before clearing the panel so they can still be visited afterwards.
    ''' VisualButtons are disposed together with the Font that each builder created for them.
    ''' Controls of any other type are only detached, so they can be added back later.
    ''' </summary>
    Private Sub ClearDynamicButtons(ByVal panel As Control)
        Dim oldControls As List(Of Control) = panel.Controls.Cast(Of Control)().ToList()
        panel.Controls.Clear()
        For Each oldControl As Control In oldControls
            If TypeOf oldControl Is Alnovik.ApplicationFramework.VisualButton Then
                Dim oldFont As Font = oldControl.Font
                oldControl.Dispose()
                oldFont.Dispose()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Shared click handler for every category button. The button's Tag carries the category id.
    ''' </summary>
    Protected Sub btnDynamicButton_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim btnCategoryClick As Alnovik.ApplicationFramework.VisualButton = DirectCast(sender, Alnovik.ApplicationFramework.VisualButton)
        Dim btnCount As Integer = 1
        DynamicButtonTop = 0
        If pnlSubCategory.Controls.Count > 0 Then
            ClearDynamicButtons(pnlSubCategory)
        End If

        Dim lsubcategory As New List(Of VisitQueueTicketSetting)
        ' Picks this category's rows that name a subcategory. If none do, the category issues a
        ' ticket directly.
        lsubcategory = (From c In _CategorySubCategoryList Where c.categoryid = btnCategoryClick.Tag.ToString() And c.subcategoryid <> "" Select c).ToList()

        If lsubcategory.Count > 0 Then

            For Each subcategory In lsubcategory
                ' Remembered for the later subcategory click, which needs both ids for its
                ' request.
                categoryid = btnCategoryClick.Tag.ToString()
                Dim btnname As String = subcategory.subcategoryname
                Dim navigateButton As New Alnovik.ApplicationFramework.VisualButton
                navigateButton.Name = btnname
                navigateButton.Text = btnname
                navigateButton.Tag = subcategory.subcategoryid
                navigateButton.Font = New Font(_locationVisitorScreenSettings.Font_Name, _locationVisitorScreenSettings.FontSize)
                If _locationVisitorScreenSettings.ForeColor.ActualColor <> Nothing Then navigateButton.ForeColor = _locationVisitorScreenSettings.ForeColor.ActualColor
                If _locationVisitorScreenSettings.ButtonColor.ActualColor <> Nothing Then navigateButton.BackColor = _locationVisitorScreenSettings.ButtonColor.ActualColor
                If _locationVisitorScreenSettings.ButtonBorderColor.ActualColor <> Nothing Then navigateButton.ExtraBorderColor = _locationVisitorScreenSettings.ButtonBorderColor.ActualColor
                Select Case _locationVisitorScreenSettings.ButtonSize
                    Case KioskButtonSize.Small
                        navigateButton.Height = 45
                        navigateButton.Width = 180
                    Case KioskButtonSize.Medium
                        navigateButton.Height = 55
                        navigateButton.Width = 185
                    Case KioskButtonSize.Large
                        navigateButton.Height = 65
                        navigateButton.Width = 190
                    Case KioskButtonSize.ExtremlyLarge
                        navigateButton.Height = 75
                        navigateButton.Width = 195
                    Case KioskButtonSize.ExtremlyLarge_Height16
                        navigateButton.Height = 95
                        navigateButton.Width = 205
                    Case KioskButtonSize.ExtremlyLarge_Height17
                        navigateButton.Height = 105
                        navigateButton.Width = 210
                    Case KioskButtonSize.ExtremlyLarge_Height18
                        navigateButton.Height = 115
                        navigateButton.Width = 215
                    Case KioskButtonSize.ExtremlyLarge_Height19
                        navigateButton.Height = 120
                        navigateButton.Width = 220
                    Case KioskButtonSize.ExtremlyLarge_Height20
                        navigateButton.Height = 125
                        navigateButton.Width = 225
                    Case Else
                        navigateButton.Height = 85
                        navigateButton.Width = 200
                End Select
                SetControlSize(navigateButton, _windowsSizeFactor)
                If (btnCount Mod 2 = 0) Then
                    navigateButton.Left = ((Me.Width / 2) - navigateButton.Width) / 2 + Me.Width / 2
                    navigateButton.Top = lblVisitQueueTicketHeader.Bottom + CInt(DynamicButtonTop * _windowsSizeFactor)
                    DynamicButtonTop = DynamicButtonTop + 80
                Else
                    navigateButton.Left = ((Me.Width / 2) - navigateButton.Width) / 2
                    navigateButton.Top = lblVisitQueueTicketHeader.Bottom + CInt(DynamicButtonTop * _windowsSizeFactor)
                    ' The back arrow follows each left-column button, so it ends up 150 pixels
                    ' left of the last row's first button.
                    pbbackcategory.Left = navigateButton.Left - 150
                    pbbackcategory.Top = navigateButton.Top
                End If
                AddHandler navigateButton.Click, AddressOf btnDynamicSubButton_Click
                pnlSubCategory.Controls.Add(navigateButton)
                btnCount += 1
                pnlSubCategory.Visible = True
                pnlSubCategory.BringToFront()
                pnlCategory.SendToBack()
            Next
        Else
            ' No subcategory exists, so the ticket is requested with subcategory "0". The timer is
            ' started first so the message is hidden again after the countdown.
            categoryid = "0"
            tmGenerateTicketMessage.Enabled = True
            VisitQueueTicketRespond = _GenerateVisitQueueTicket.SendGenerateTicketRequest(_localSettings.VisitQueueAddress, btnCategoryClick.Tag.ToString, "0", _languagecode)
            lblTicketGenerateMessage.Text = VisitQueueTicketRespond.message
            ' The service message marks line breaks with a literal backslash-n sequence, which is
            ' turned into real newlines for the label.
            lblTicketGenerateMessage.Text = lblTicketGenerateMessage.Text.Replace("\n", Environment.NewLine)
            lblTicketGenerateMessage.Visible = True
            lblTicketGenerateMessage.BringToFront()
            If Not _localSettings.VisitQueueListSettings.DoNotUsePrinter Then
                PrintVisitQueueTicket(VisitQueueTicketRespond)
            End If
        End If
        ' Runs in both branches. It puts the back arrow back into the subcategory panel, because
        ' clearing that panel detached it.
        pnlSubCategory.Controls.Add(pbbackcategory)
        pbbackcategory.BringToFront()
        pbbackcategory.Visible = True
        pbbackcategory.BringToFront()
    End Sub

    ''' <summary>
    ''' Relies on categoryid having been set by the category click that created this button. The
    ''' button's Tag carries the subcategory id.
    ''' </summary>
    Protected Sub btnDynamicSubButton_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim btnSubCategoryClick As Alnovik.ApplicationFramework.VisualButton = DirectCast(sender, Alnovik.ApplicationFramework.VisualButton)
        VisitQueueTicketRespond = _GenerateVisitQueueTicket.SendGenerateTicketRequest(_localSettings.VisitQueueAddress, categoryid, btnSubCategoryClick.Tag.ToString, _languagecode)
        lblTicketGenerateMessage.Text = VisitQueueTicketRespond.message
        lblTicketGenerateMessage.Text = lblTicketGenerateMessage.Text.Replace("\n", Environment.NewLine)
        lblTicketGenerateMessage.Visible = True
        lblTicketGenerateMessage.BringToFront()
        tmGenerateTicketMessage.Enabled = True
        If Not _localSettings.VisitQueueListSettings.DoNotUsePrinter Then
            PrintVisitQueueTicket(VisitQueueTicketRespond)
        End If
    End Sub


    ''' <summary>
    ''' Prints the ticket on the badge layout whose ID matches a fixed value. Returns the printer
    ''' name used, or an empty string when that badge is missing or printing fails. Any exception is
    ''' written to the event log and never reaches the click handlers.
    ''' </summary>
    Private Function PrintVisitQueueTicket(ByVal visitqueueprintticket As SolveZo.BusinessObjects.VisitQueueTicketSetting.VisitQueueTicketRespond) As String
        Try
            Dim oBadge As Badge = Nothing
            For Each o As Badge In _globalSetting.BadgeList
                If o.ID = "f0cc6bc70ec1489baeedb7aa6678938b" Then
                    oBadge = o
                    Exit For
                End If
            Next
            If oBadge Is Nothing Then
                Return String.Empty
            End If
            ' This local shares its name with the String field and hides it within this method.
            Dim VisitQueueTicketPrintDoc As New SolveZo.Common.VisitQueueTicketPrintDoc(visitqueueprintticket, oBadge)

            If (VisitQueueTicketPrintDoc IsNot Nothing) Then
                Dim settings As System.Drawing.Printing.PrinterSettings = GetPrinterSets()
                VisitQueueTicketPrintDoc.PrinterSettings = settings
                ' StandardPrintController prints without showing a page-progress dialog.
                VisitQueueTicketPrintDoc.PrintController = New System.Drawing.Printing.StandardPrintController()

                Dim printheight As Double = oBadge.BadgePrintLayout.BadgePrintHeight
                Dim printwidth As Double = oBadge.BadgePrintLayout.BadgePrintWidth
                Dim printOrientation As Short = oBadge.BadgePrintLayout.printOrientation
                VisitQueueTicketPrintDoc.DefaultPageSettings.Margins = New Printing.Margins(0, 0, 0, 0)
                ' PaperSize takes hundredths of an inch. The layout values are multiplied by
                ' 39.37008; for example, a width of 8 gives CInt(314.96) = 315.
                VisitQueueTicketPrintDoc.DefaultPageSettings.PaperSize = New Printing.PaperSize("Custom", CInt(printwidth * 39.37008), CInt(printheight * 39.37008))
                ' An orientation of 0 selects landscape, and every other value selects portrait.
                If printOrientation = 0 Then
                    VisitQueueTicketPrintDoc.DefaultPageSettings.Landscape = True
                Else
                    VisitQueueTicketPrintDoc.DefaultPageSettings.Landscape = False
                End If
                VisitQueueTicketPrintDoc.Print()
                Return settings.PrinterName
            End If
        Catch ex As Exception
            Alnovik.BusinessServices.LogEvent.AddEventLog("PrintVisitQueueTicket", "PrintVisitQueueTicket:" & ex.Message, "SolveZo", EventLogEntryType.Error, 0)
        End Try
        Return String.Empty
    End Function
    Private Function GetPrinterSets() As System.Drawing.Printing.PrinterSettings
        ' A new PrinterSettings targets the system default printer unless the configured printer
        ' name replaces it.
        Dim settings As New Printing.PrinterSettings
        If Not _localSettings.VisitQueueListSettings.UseDefaultPrinter Then
            settings.PrinterName = _localSettings.VisitQueueListSettings.PrinterSpecificID
        End If
        Return settings
    End Function
    ''' <summary>
    ''' Paints the background as a rounded rectangle inset by one pixel. It uses the configured page
    ''' color at alpha 125, so whatever lies behind shows through partly.
    ''' </summary>
    Private Sub VisitQueueTicketUI_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint

        Dim iRoundingRadius As Integer = 20
        Dim iTransparency As Integer = 125
        Dim colorBorder As Color = Color.FromArgb(_localSettings.VisitQueuePageBackColor)

        Dim rc As Rectangle = Me.ClientRectangle
        rc.X += 1
        rc.Y += 1
        rc.Width -= 2
        rc.Height -= 2

        Using gpPath As Drawing2D.GraphicsPath = GetPath(rc, iRoundingRadius)
            Using sbrBackground As Brush = New SolidBrush(Color.FromArgb(iTransparency, colorBorder))
                e.Graphics.FillPath(sbrBackground, gpPath)
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Builds a rounded-rectangle outline from four corner arcs, running clockwise from the
    ''' top-left.
    ''' </summary>
    Protected Function GetPath(ByVal rc As Rectangle, ByVal r As Integer) As Drawing2D.GraphicsPath
        Dim x As Integer = rc.X
        Dim y As Integer = rc.Y
        Dim w As Integer = rc.Width
        Dim h As Integer = rc.Height
        ' The radius is doubled because AddArc takes the bounding box of a full ellipse. Radius 20
        ' gives 40-pixel corner boxes. For a 398 by 298 rectangle at (1,1), the arcs sit at (1,1),
        ' (359,1), (359,259) and (1,259).
        r <<= 1

        Dim path As New Drawing2D.GraphicsPath

        ' The box is clamped to the rectangle's height and width so corners cannot overlap. A
        ' non-positive radius yields a plain rectangle.
        If r > 0 Then
            If r > h Then
                r = h
            End If
            If r > w Then
                r = w
            End If
            path.AddArc(x, y, r, r, 180, 90)
            path.AddArc(x + w - r, y, r, r, 270, 90)
            path.AddArc(x + w - r, y + h - r, r, r, 0, 90)
            path.AddArc(x, y + h - r, r, r, 90, 90)
            path.CloseFigure()
        Else
            path.AddRectangle(rc)
        End If

        Return path
    End Function
    ''' <summary>
    ''' Counts down five ticks while a ticket message is shown. Then it returns to the categories,
    ''' hides the message, stops the timer and restores the counter. Enabling the timer again while
    ''' it is already running does not reset tmtick.
    ''' </summary>
    Private Sub tmGenerateTicketMessage_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmGenerateTicketMessage.Tick
        tmtick -= 1
        If tmtick = 0 Then
            BackCategory()
            lblTicketGenerateMessage.Visible = False
            lblTicketGenerateMessage.SendToBack()
            tmGenerateTicketMessage.Enabled = False
            tmtick = 5
        End If
    End Sub

End Class
