' Adds touch-friendly editing aids and a language-flag bar to the visitor kiosk form. AddBackspace
' gives a text or combo field an in-field clear button and a backspace picture box beside it. A
' BackClearTag stored in the field's Tag links the field to both helpers, and each helper's Tag
' points back to the field; the TextChanged, clear and backspace handlers follow these links.
' InitLanguageBar places one flag per kiosk-visible language, plus an optional fingerprint-scanner
' status icon. Clicking a flag runs OnLanguageClick, which switches the active language and pushes
' it to the form and its sub-pages; SetFirstLanguage chooses the starting language.
Imports System.Runtime.InteropServices
Imports Alnovik.ApplicationFramework.VisualPanel
Imports Alnovik.BusinessServices
Imports SolveZo.BusinessObjects
Imports SolveZo.Common
Imports SolveZo.Visitor.App.My.Resources

Partial Public Class VisitorBaseUI
    Inherits Form
    Implements CheckInCommand.ICheckinUI

    ' Declared in VisitorBaseUI.vb:
    '<DllImport("user32.dll", EntryPoint:="SendMessage")>
    'Private Shared Function SendMessage(ByVal hWnd As IntPtr, ByVal msg As Integer,
    ' ByVal wp As IntPtr, ByVal lp As IntPtr) As IntPtr
    'End Function

    ''' <summary>
    ''' Set backspace buttons to a textbox or combobox
    ''' </summary>
    ''' <param name="con"></param>
    ''' <remarks></remarks>
    Private Sub AddBackspace(ByVal con As Control)
        ' Kiosk size S, M, L or XL sets the widths and the cancel image. For M the picture box is
        ' 40 wide, the button 32 wide, and the picture box is 10 taller than the field.
        Dim clearButton As New Button()
        Dim backspacePictureBox As New PictureBox()

        Select Case _localSettings.ControlSizeAtKiosk
            Case SolveZoLocalSettings.ControlSize.S

                backspacePictureBox.Width = 32
                backspacePictureBox.Height = con.Height + 10

                ' The picture box sits 7 pixels past the field's width and 5 above its top, 7 for
                ' XL, so its taller frame is centred on the field.
                backspacePictureBox.Location = New Point(con.Width + 7, con.Top - 5)

                clearButton.Width = 26
                clearButton.Image = My.Resources.Resources.cancel_100


            Case SolveZoLocalSettings.ControlSize.M

                backspacePictureBox.Width = 40
                backspacePictureBox.Height = con.Height + 10
                backspacePictureBox.Location = New Point(con.Width + 7, con.Top - 5)

                clearButton.Width = 32
                clearButton.Image = My.Resources.Resources.cancel_125

            Case SolveZoLocalSettings.ControlSize.L

                backspacePictureBox.Width = 50
                backspacePictureBox.Height = con.Height + 10
                backspacePictureBox.Location = New Point(con.Width + 7, con.Top - 5)

                clearButton.Width = 39
                clearButton.Image = My.Resources.Resources.cancel


            Case SolveZoLocalSettings.ControlSize.XL

                backspacePictureBox.Width = 65
                backspacePictureBox.Height = con.Height + 14

                backspacePictureBox.Location = New Point(con.Width + 7, con.Top - 7)

                clearButton.Width = 49
                clearButton.Image = My.Resources.Resources.cancel_200

        End Select

        ' The clear button is a child of the field itself, so its location is in the field's
        ' client coordinates and it draws inside the edit area at the right edge.
        con.Controls.Add(clearButton)

        If TypeOf con Is TextBox Then

            clearButton.Height = con.Height - 2
            ' For a TextBox the button is flush with the client right edge and starts at y -1 so
            ' it covers the border. A ComboBox uses a 1-pixel inset instead.
            clearButton.Location = New Point(con.ClientSize.Width - clearButton.Width, -1)
        ElseIf TypeOf con Is ComboBox Then

            clearButton.Height = con.Height - 3
            clearButton.Location = New Point(con.ClientSize.Width - clearButton.Width - 1, 1)
        End If

        clearButton.Cursor = Cursors.Default
        clearButton.FlatStyle = FlatStyle.Flat
        clearButton.FlatAppearance.BorderSize = 0
        ' Both helpers start hidden; the TextChanged handler shows them once the field has text.
        clearButton.Visible = False
        clearButton.Tag = con
        backspacePictureBox.Tag = con

        ' Sends a message whose lParam holds the clear button width in its high 16 bits. For a
        ' 32-pixel button that is 32 << 16 = 2097152. This keeps typed text clear of the button.
        SendMessage(con.Handle, &HD3, CType(2, IntPtr), CType(clearButton.Width << 16, IntPtr))
        pnlUDFColumn1.Controls.Add(backspacePictureBox)
        backspacePictureBox.BringToFront()


        backspacePictureBox.Anchor = AnchorStyles.Left Or AnchorStyles.Top
        backspacePictureBox.SizeMode = PictureBoxSizeMode.StretchImage
        backspacePictureBox.Visible = False

        ' Any Tag the field already had is replaced. The TextChanged handler and the click
        ' handlers rely on Tag being a BackClearTag, so this must be set before the handlers are
        ' attached.
        Dim clearTag As New BackClearTag()
        clearTag.ClearButton = clearButton
        clearTag.BackspacePictureBox = backspacePictureBox
        con.Tag = clearTag

        con.BringToFront()

        ' The stored integer is read as a full ARGB value and compared to opaque colours. For
        ' example &HFFFF0000 matches red. A value whose top byte is not FF matches none of them
        ' and yields the grey image.
        Dim rgb As Color = Color.FromArgb(_localSettings.UseEraseClearBtnColor)

        If (rgb = Color.FromArgb(255, 0, 0)) Then
            backspacePictureBox.Image = My.Resources.Resources.backspace_red
        ElseIf (rgb = Color.FromArgb(0, 0, 255)) Then
            backspacePictureBox.Image = My.Resources.Resources.backspace_blue
        ElseIf (rgb = Color.FromArgb(25, 25, 25)) Then
            backspacePictureBox.Image = My.Resources.Resources.backspace_black
        ElseIf (rgb = Color.FromArgb(0, 255, 0)) Then
            backspacePictureBox.Image = My.Resources.Resources.backspace_green
        ElseIf (rgb = Color.FromArgb(128, 128, 0)) Then
            backspacePictureBox.Image = My.Resources.Resources.backspace_olive
        ElseIf (rgb = Color.FromArgb(255, 255, 0)) Then
            backspacePictureBox.Image = My.Resources.Resources.backspace_yellow
        ElseIf (rgb = Color.FromArgb(0, 192, 192)) Then
            backspacePictureBox.Image = My.Resources.Resources.backspace_skygreen
        ElseIf (rgb = Color.FromArgb(255, 255, 255)) Then
            backspacePictureBox.Image = My.Resources.Resources.backspace_white
        Else
            backspacePictureBox.Image = My.Resources.Resources.backspace_grey
        End If


        ' Handlers are attached last, after both Tags are in place, because each handler casts a
        ' Tag on its first run.
        AddHandler clearButton.Click, New EventHandler(AddressOf btnClear_Click)
        AddHandler con.TextChanged, New EventHandler(AddressOf txtClearBackspaceControl_TextChanged)
        AddHandler backspacePictureBox.Click, New EventHandler(AddressOf btnBackspace_click)

        clearButton.TabStop = False
        backspacePictureBox.TabStop = False
    End Sub

    ''' <summary>
    ''' textChanged event
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub txtClearBackspaceControl_TextChanged(ByVal sender As Object, ByVal e As EventArgs)
        Dim field As Control = DirectCast(sender, Control)
        Dim clearTag As BackClearTag = DirectCast(field.Tag, BackClearTag)
        ' One character is enough to show both helpers. An empty field hides them again, including
        ' after a clear or a backspace that removes the last character.
        clearTag.ClearButton.Visible = field.Text.Length >= 1
        clearTag.BackspacePictureBox.Visible = field.Text.Length >= 1
    End Sub

    ''' <summary>
    ''' Remove all text in the UserDefinedField
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnClear_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' The clicked button's Tag is the field it was created for, so one handler serves every
        ' field that has a clear button.
        Dim field As Control = DirectCast(DirectCast(sender, Button).Tag, Control)
        If TypeOf field Is TextBox Then
            Dim txt As TextBox = TryCast(field, TextBox)
            txt.Text = String.Empty
            ' Focus returns to the field so the visitor can keep typing straight away after
            ' clearing.
            txt.Focus()
        ElseIf TypeOf field Is ComboBox Then
            Dim combo As ComboBox = DirectCast(field, ComboBox)
            combo.Text = String.Empty
            combo.Focus()
        End If
    End Sub

    Private Sub btnBackspace_click(ByVal sender As Object, ByVal args As EventArgs)
        Dim field As Control = DirectCast(DirectCast(sender, PictureBox).Tag, Control)
        If TypeOf field Is TextBox Then
            Dim txt As TextBox = TryCast(field, TextBox)
            ' Deletes the character just before the caret and ignores any selected range. For
            ' "abc" with the caret at 2 the result is "ac" with the caret at 1. At position 0
            ' nothing happens.
            Dim pos As Integer = txt.SelectionStart
            If pos > 0 Then
                txt.Text = txt.Text.Remove(pos - 1, 1)
                ' Assigning Text moves the caret, so it is put back one place left of where it
                ' was.
                txt.SelectionStart = pos - 1
            End If
        ElseIf TypeOf field Is ComboBox Then
            Dim combo As ComboBox = DirectCast(field, ComboBox)

            Dim pos As Integer = combo.SelectionStart
            If pos > 0 Then
                combo.Text = combo.Text.Remove(pos - 1, 1)
                combo.SelectionStart = pos - 1
            End If
        End If

    End Sub

    ''' <summary>
    ''' Maps slot numbers 0 to 5 onto the user-defined field controls A to F. Any other index
    ''' returns Nothing, so callers must check the result.
    ''' </summary>
    Private Function GetUserFieldControl(ByVal index As Integer) As UserDefinedFieldControl

        Select Case index
            Case 0
                Return udfValueA
            Case 1
                Return udfValueB
            Case 2
                Return udfValueC
            Case 3
                Return udfValueD
            Case 4
                Return udfValueE
            Case 5
                Return udfValueF
            Case Else
                Return Nothing
        End Select
    End Function

    ''' <summary>
    ''' Same 0 to 5 mapping as GetUserFieldControl, but for the matching captions. Out-of-range
    ''' indexes return Nothing.
    ''' </summary>
    Private Function GetUserFieldLabel(ByVal index As Integer) As Label


        Select Case index
            Case 0
                Return lblUdfA
            Case 1
                Return lblUdfB
            Case 2
                Return lblUdfC
            Case 3
                Return lblUdfD
            Case 4
                Return lblUdfE
            Case 5
                Return lblUdfF
            Case Else
                Return Nothing
        End Select
    End Function

    Private Sub InitLanguageBar()
        Dim visualSettings As VisitorScreenLanguageSettings = _globalSettings.VisitorScreenLanguage
        ' Only kiosk-visible languages count. The right-aligned layouts use this number to reserve
        ' 62 scaled pixels per flag from the right edge.
        Dim items As Integer = visualSettings.LanguageList.Where(Function(a) a.IsVisibleAtKiosk).Count
        Dim _menuFactor As Single = Me.GetWindowsSizeFactor
        Dim startx As Integer = 42
        Dim starty As Integer = Me.Height - 43

        ' Worked case: factor 1.0, 3 visible languages, BottomRight. Then startx = Width - 186 and
        ' starty = Height - 43. The top layouts use starty 30 at factor 1.0 and also dock the
        ' close link to the top.
        Select Case _locationVisitorScreenSettings.FlagLocation
            Case FlagLocationEnum.BottomLeft
                startx = 42
                starty = Me.Height - CInt(43 * _menuFactor)
            Case FlagLocationEnum.BottomRight
                startx = Me.Width - items * CInt(62 * _menuFactor)
                starty = Me.Height - CInt(43 * _menuFactor)
            Case FlagLocationEnum.TopLeft
                starty = 25 + CInt(_menuFactor * 5)
                startx = 42
                lnkClose.Location = New Point(lnkClose.Location.X, 5)
                lnkClose.Dock = DockStyle.Top
            Case FlagLocationEnum.TopRight
                starty = 25 + CInt(_menuFactor * 5)
                startx = Me.Width - items * CInt(62 * _menuFactor)
                lnkClose.Location = New Point(lnkClose.Location.X, 5)
                lnkClose.Dock = DockStyle.Top
        End Select

        lnkClose.ForeColor = _locationVisitorScreenSettings.XCloseColor.ActualColor
        Dim pos As Integer = 0
        For Each l As VisitorLanguage In visualSettings.LanguageList
            If l.IsVisibleAtKiosk = True Then
                Dim p As LanguagePictureBox = New LanguagePictureBox()
                p.Name = "LanguagePictureBox"
                pnlBack.Controls.Add(p)
                ' Flags are 46 by 36 scaled pixels and placed 60 scaled pixels apart, so at factor
                ' 1.0 the third flag starts at startx + 120.
                p.Size = New Size(CInt(46 * _menuFactor), CInt(36 * _menuFactor))
                p.Location = New Point(startx + pos * CInt(60 * _menuFactor), starty)
                p.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left
                p.SizeMode = PictureBoxSizeMode.StretchImage
                p.BackColor = _locationVisitorScreenSettings.BackColor2.ActualColor
                ' A language with no flag image gets the built-in Swedish or British flag by ID.
                ' The image is written back onto the language object, so it remains set later.
                ' Other IDs keep Nothing and show an empty box.
                If (l.LanguageFlag Is Nothing) Then
                    If (l.ID = LANGID_SWE) Then
                        l.LanguageFlag = flag_swe
                    ElseIf (l.ID = LANGID_ENG) Then
                        l.LanguageFlag = flag_gbr
                    End If
                End If

                p.Image = l.LanguageFlag
                p.Language = l


                AddHandler p.Click, AddressOf OnLanguageClick
                pos = pos + 1

                ' The close link is moved after each flag, so it ends up aligned with the last one
                ' placed, 20 pixels above that flag's bottom edge.
                lnkClose.Location = New Point(lnkClose.Location.X, p.Location.Y + p.Height - 20)

            End If
        Next

        ' The scanner status icon takes the slot after the last flag, at index pos, using the same
        ' size, row and background as the flags. For right-aligned layouts startx is first moved
        ' further left so the extra icon has room.
        If _localSettings.ActivateFingerPrintScannerAtKiosk = True Then

            If _locationVisitorScreenSettings.FlagLocation = FlagLocationEnum.BottomRight OrElse _locationVisitorScreenSettings.FlagLocation = FlagLocationEnum.TopRight Then
                startx = startx - items * CInt(62 * _menuFactor) - _picFingerPrintScannerStatus.Width - 10
                startx = startx + 50
            End If

            pnlBack.Controls.Add(_picFingerPrintScannerStatus)
            _picFingerPrintScannerStatus.Size = New Size(CInt(46 * _menuFactor), CInt(36 * _menuFactor))
            _picFingerPrintScannerStatus.Location = New Point(startx + pos * CInt(60 * _menuFactor), starty)
            _picFingerPrintScannerStatus.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left
            _picFingerPrintScannerStatus.SizeMode = PictureBoxSizeMode.StretchImage
            _picFingerPrintScannerStatus.BackColor = _locationVisitorScreenSettings.BackColor2.ActualColor

            pos = pos + 1
            If _locationVisitorScreenSettings.FlagLocation = FlagLocationEnum.BottomRight OrElse _locationVisitorScreenSettings.FlagLocation = FlagLocationEnum.TopRight Then
                startx = startx - pnlFingerPrintScannerInfo.Width - 10 - (items + 1 * CInt(62 * _menuFactor))
            End If
            ' The scanner info panel goes one slot after the status icon, because pos was
            ' incremented, and matches the flag height.
            pnlFingerPrintScannerInfo.Height = CInt(36 * _menuFactor)
            pnlFingerPrintScannerInfo.Location = New Point(startx + pos * CInt(60 * _menuFactor), starty)

        End If


    End Sub

    Private Sub OnLanguageClick(ByVal sender As Object, ByVal args As EventArgs)
        ' The version check runs before any language work on every flag click.
        VisitorApplication.Singleton.AutoPreventSolveZoUpdate.CheckVersion()

        Dim language As VisitorLanguage = DirectCast(sender, LanguagePictureBox).Language
        _language = language
        ' The resource manager is switched using the language's "Code" element before SetLanguage
        ' refreshes the form texts. The refreshed texts therefore come from the new language.
        VisitorApplication.Singleton.Resources.ActivateManagerLanguage(_language.GetElementValue("Code"))
        SetLanguage()
        InitPrebookedVisitors()
        UpdateSurveyCacheList()
        ' Each sub-page gets the new language only if it already exists. Pages that are still
        ' Nothing are skipped.
        If _startPage IsNot Nothing Then
            _startPage.SetLanguage(_language)
        End If
        If _staffClockPage IsNot Nothing Then
            _staffClockPage.SetLanguage(_language)
        End If
        If _signoutPage IsNot Nothing Then
            _signoutPage.SetLanguage(_language)
        End If
        If _PINCodePage IsNot Nothing Then
            _PINCodePage.SetLanguage(_language)
        End If
        If _CovidPassCheck IsNot Nothing Then
            _CovidPassCheck.SetLanguage(_language)
        End If
        If _QrCodeGuidePage IsNot Nothing Then
            _QrCodeGuidePage.SetLanguage(_language)
        End If
    End Sub

    ''' <summary>
    ''' At least one language must be visible at the kiosk. Otherwise _language stays Nothing and
    ''' the GetElementValue call below fails. Unlike OnLanguageClick, this does not refresh the
    ''' survey cache or any sub-pages.
    ''' </summary>
    Private Sub SetFirstLanguage()
        Dim languageSetting = _globalSettings.VisitorScreenLanguage
        ' The default language ID is compared as text against each language's ID.ToString.
        If _locationVisitorScreenSettings.KioskDefaultLanguageId <> String.Empty Then

            ' The default ID is used only if that language is visible at the kiosk; a hidden or
            ' unknown default falls back to the first visible language.
            _language = languageSetting.LanguageList.Where(Function(a) a.IsVisibleAtKiosk = True And a.ID.ToString = _locationVisitorScreenSettings.KioskDefaultLanguageId).FirstOrDefault
            If _language Is Nothing Then _language = languageSetting.LanguageList.Where(Function(a) a.IsVisibleAtKiosk = True).FirstOrDefault
        Else
            _language = languageSetting.LanguageList.Where(Function(a) a.IsVisibleAtKiosk = True).FirstOrDefault
        End If
        VisitorApplication.Singleton.Resources.ActivateManagerLanguage(_language.GetElementValue("Code"))
        SetLanguage()
        InitPrebookedVisitors()
    End Sub

End Class
