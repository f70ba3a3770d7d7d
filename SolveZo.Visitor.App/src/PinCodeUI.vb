' A touch-kiosk PIN entry panel: four single-character boxes are filled from an on-screen numeric
' keyboard or a physical keyboard, and the code is handed to the host through events. ShowMe must
' run before each display, because it sets the security mode and the start-page flag, applies the
' language and clears the boxes. OK_Button_Click joins the four boxes and raises one of two events
' depending on the mode. It resets PINValidated to False first and reads it straight after
' RaiseEvent, so a subscriber has to set it to True during that event to accept the code. The
' layout is computed once, in the constructor, from the size factor and the kiosk control size.
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms
Imports SolveZo.BusinessObjects
Imports SolveZo.Common

Public Class PinCodeUI
    ''' <summary>
    ''' The secure-mode event carries the code as an Int32, so leading zeros are dropped ("0427"
    ''' arrives as 427). The queue event below receives the exact four-character string.
    ''' </summary>
    Public Event PINvalidatedSignin(ByVal PINcode As Int32)
    Public Event VisitQueuePINvalidatedSignin(ByVal PINcode As String)
    ''' <summary>
    ''' Reset to False on every OK attempt; only an event subscriber can turn it True before the
    ''' result is read.
    ''' </summary>
    Public Property PINValidated As Boolean = False
    Public Event PINcodeUIClosed()
    Public Event ShowVisitorPage()
    Public Event ShowTicketKioskPage(ByVal isFromStartPage As Boolean)
    Private WithEvents _numKeyboard As TouchKeyboard

    Dim _localSettings As SolveZoLocalSettings
    Dim _windowsSizeFactor As Single = 1.5
    ''' <summary>
    ''' Chooses which sign-in event OK raises; ShowMe overwrites it on each display.
    ''' </summary>
    Dim _PinCodeSecurity As Boolean = True
    ''' <summary>
    ''' Gates PINcodeUIClosed, on both a successful secure sign-in and on cancel.
    ''' </summary>
    Dim _isFromStartPage As Boolean = False
    Dim _globalSettings As SolveZoGlobalSettings

    Public Sub New(localSettings As SolveZoLocalSettings, windowsSizeFactor As Single, globalSettings As SolveZoGlobalSettings)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _localSettings = localSettings
        _globalSettings = globalSettings
        _windowsSizeFactor = windowsSizeFactor
        ' Must follow the field assignments, since the layout reads _localSettings,
        ' _globalSettings and _windowsSizeFactor.
        CreateVirtualKeyboard()
    End Sub

    Private Sub NumKeyPress_keypress(sender As Object, e As KeyPressEventArgs) Handles _numKeyboard.KeyPress
        ' Enter submits only when the boxes hold four characters in total; Back cancels the panel
        ' rather than deleting a digit.
        If Asc(e.KeyChar) = Keys.Enter Then
            Dim length As Integer = txtPin1.Text.Length + txtPin2.Text.Length + txtPin3.Text.Length + txtPin4.Text.Length
            If length = 4 Then
                OK_Button_Click(sender, e)
            End If
        ElseIf Asc(e.KeyChar) = Keys.Back Then
            Cancel_Button_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Enter is checked first, so it never reaches the digit filter below.
    ''' </summary>
    Private Sub txtpin_keypress(sender As Object, e As KeyPressEventArgs) Handles txtPin2.KeyPress, txtPin1.KeyPress, txtPin4.KeyPress, txtPin3.KeyPress

        If Asc(e.KeyChar) = Keys.Enter Then
            Dim length As Integer = txtPin1.Text.Length + txtPin2.Text.Length + txtPin3.Text.Length + txtPin4.Text.Length
            If length = 4 Then
                OK_Button_Click(sender, e)
            End If
        Else
            If (Asc(e.KeyChar) <> Keys.Back) AndAlso (Asc(e.KeyChar) <> Keys.Enter) Then
                ' Codes 48–57 are '0'–'9'. An accepted digit queues a Tab so focus moves on to the
                ' next box, and any other key is swallowed by setting Handled.
                If Asc(e.KeyChar) >= 48 AndAlso Asc(e.KeyChar) <= 57 Then
                    SendKeys.Send("{TAB}")
                Else
                    e.Handled = True
                End If
            End If
            If Asc(e.KeyChar) = Keys.Back Then
                Cancel_Button_Click(sender, e)
            End If

        End If
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        PINValidated = False

        Dim length As Integer = txtPin1.Text.Length + txtPin2.Text.Length + txtPin3.Text.Length + txtPin4.Text.Length
        ' With fewer than four characters in total, nothing is raised and no message is shown.
        If length = 4 Then
            If _PinCodeSecurity = True Then
                ' For example, boxes "0", "4", "2", "7" give the string "0427", which is converted
                ' to 427.
                RaiseEvent PINvalidatedSignin(Convert.ToInt32(txtPin1.Text & txtPin2.Text & txtPin3.Text & txtPin4.Text))

                If PINValidated = True Then
                    lblValidation.Visible = False
                    lblValidation.SendToBack()
                    ' After a secure success the panel closes only when opened from the start
                    ' page; otherwise it stays visible with the error label hidden.
                    If _isFromStartPage Then
                        RaiseEvent PINcodeUIClosed()
                        Exit Sub
                    End If

                Else
                    ' On failure the digits are kept, the error label is shown and focus returns
                    ' to the first box.
                    lblValidation.Visible = True
                    lblValidation.BringToFront()
                    txtPin1.Select()
                End If
            Else
                ' Queue mode passes the joined string unchanged. On success it asks for the ticket
                ' kiosk page and hides this control itself.
                RaiseEvent VisitQueuePINvalidatedSignin(txtPin1.Text & txtPin2.Text & txtPin3.Text & txtPin4.Text)

                If PINValidated = True Then
                    lblValidation.Visible = False
                    lblValidation.SendToBack()
                    RaiseEvent ShowTicketKioskPage(True)

                    Me.Visible = False
                Else
                    lblValidation.Visible = True
                    lblValidation.BringToFront()
                    txtPin1.Select()
                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' When the panel was not opened from the start page, cancel does nothing.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        If _isFromStartPage = True Then
            RaiseEvent PINcodeUIClosed()
        End If
    End Sub

    ''' <summary>
    ''' The flags are stored before anything is shown, and clearall runs last, so old digits and an
    ''' old error label never carry over.
    ''' </summary>
    Public Sub ShowMe(langauge As VisitorLanguage, PinCodeSecurity As Boolean, isFromStartPage As Boolean)

        _isFromStartPage = isFromStartPage
        _PinCodeSecurity = PinCodeSecurity
        SetLanguage(langauge)
        Me.Visible = True
        Me.BringToFront()

        clearall()

    End Sub

    Private Sub CreateVirtualKeyboard()
        ' With factor 1.5 this is 120, giving each PIN box (120*3 - 75)/4 = 71.25, which
        ' Convert.ToInt16 rounds to 71.
        Dim keybtn_width As Integer = 80 * _windowsSizeFactor

        _numKeyboard = New TouchKeyboard(TouchKeyboard.LayoutTypes.NumericOnly, _localSettings, _globalSettings)
        _numKeyboard.BackColor = Color.Transparent
        _numKeyboard.AutoScaleMode = AutoScaleMode.None

        pnlKeyboard.Controls.Add(_numKeyboard)

        _numKeyboard.BringToFront()

        Helper.ChangeFontSize(Me, _windowsSizeFactor)
        Helper.SetControlWidth(Me, _windowsSizeFactor)
        Helper.SetControlSize(pnlBack, _windowsSizeFactor)
        Helper.SetControlSize(txtPin1, _windowsSizeFactor)
        Helper.SetControlSize(txtPin2, _windowsSizeFactor)
        Helper.SetControlSize(txtPin3, _windowsSizeFactor)
        Helper.SetControlSize(txtPin4, _windowsSizeFactor)
        Helper.SetControlSize(btnClear, _windowsSizeFactor)

        Helper.CenterInFormHorizontal(lblInfoTextHeader, lblInfoTextHeader.ClientSize)
        Helper.CenterInFormHorizontal(lblValidation, lblValidation.ClientSize)
        Helper.CenterInFormHorizontal(pnlKeyboard, pnlKeyboard.ClientSize)
        Helper.CenterInFormHorizontal(_numKeyboard, _numKeyboard.ClientSize)


        ' Larger control sizes place the panel lower and make it taller. For example, Large at
        ' factor 1.5 adds CInt(22.5) = 22 pixels, because CInt rounds halves to even.
        Select Case _localSettings.ControlSizeAtKiosk
            Case SolveZoLocalSettings.ControlSize.Extra
                Me.Height = Me.Height + CInt(20 * _windowsSizeFactor)
                Me.Top = 150
            Case SolveZoLocalSettings.ControlSize.Large
                Me.Top = 100
                Me.Height = Me.Height + CInt(15 * _windowsSizeFactor)
            Case SolveZoLocalSettings.ControlSize.Medium
                Me.Top = 75
                Me.Height = Me.Height + CInt(10 * _windowsSizeFactor)
            Case SolveZoLocalSettings.ControlSize.Normal
                Me.Height = Me.Height + CInt(5 * _windowsSizeFactor)
                Me.Top = 50
        End Select
        txtPin1.Width = Convert.ToInt16((keybtn_width * 3 - 75) / 4)
        txtPin2.Width = txtPin1.Width
        txtPin3.Width = txtPin1.Width
        txtPin4.Width = txtPin1.Width
        btnClear.Width = txtPin1.Width
        btnClear.Height = txtPin1.Height

        ' The stacked header, label, boxes and keyboard are centred vertically and then lifted 25
        ' pixels. The rows below are spaced 15 times the size factor apart.
        lblInfoTextHeader.Top = Convert.ToInt32((Me.Height - (lblInfoTextHeader.Height + lblValidation.Height + txtPin1.Height + _numKeyboard.Height)) / 2) - 25
        lblValidation.Top = lblInfoTextHeader.Bottom + CInt(15 * _windowsSizeFactor)
        txtPin1.Top = lblValidation.Bottom + CInt(15 * _windowsSizeFactor)
        txtPin2.Top = lblValidation.Bottom + CInt(15 * _windowsSizeFactor)
        txtPin3.Top = lblValidation.Bottom + CInt(15 * _windowsSizeFactor)
        txtPin4.Top = lblValidation.Bottom + CInt(15 * _windowsSizeFactor)
        btnClear.Top = lblValidation.Bottom + CInt(15 * _windowsSizeFactor)
        pnlKeyboard.Top = txtPin4.Bottom + CInt(15 * _windowsSizeFactor)


        ' The boxes start 10 pixels inside the keyboard's left edge and are chained with 10-pixel
        ' gaps, and the clear button follows the fourth box.
        lblInfoTextHeader.Left = Convert.ToInt32((Me.Width - lblInfoTextHeader.Width) / 2)
        lblValidation.Left = Convert.ToInt32((Me.Width - lblValidation.Width) / 2)
        pnlKeyboard.Left = Convert.ToInt32((Me.Width - pnlKeyboard.Width) / 2)
        _numKeyboard.Left = Convert.ToInt32((Me.Width - _numKeyboard.Width) / 2)
        txtPin1.Left = _numKeyboard.Left + 10
        txtPin2.Left = txtPin1.Right + 10
        txtPin3.Left = txtPin2.Right + 10
        txtPin4.Left = txtPin3.Right + 10
        btnClear.Left = txtPin4.Right + 10

    End Sub

    Private Sub PinCodeUI_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub

    Public Sub SetLanguage(ByVal langauge As VisitorLanguage)
        Me.lblInfoTextHeader.Text = langauge.GetElementValue("Enter PIN Code")
        Me.lblValidation.Text = langauge.GetElementValue("* PIN code is wrong!")
        Me.OK_Button.Text = langauge.GetElementValue("OK")
    End Sub

    'Draw a background to make the UIControl partially transparent 
    Private Sub PinCodeUI_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' The radius is doubled inside GetPath; an alpha of 125 out of 255 lets the page behind
        ' show through about halfway.
        Dim radius As Integer = 20
        Dim transparency As Integer = 125
        Dim fillColor As Color

        If _PinCodeSecurity Then
            fillColor = Color.FromArgb(_localSettings.PinCodePageBackColor)
        Else
            fillColor = Color.FromArgb(_localSettings.PinCodePageBackColor)
        End If

        Dim rc As Rectangle = Me.ClientRectangle

        'Shrink the rectangle so that the region fits and the edges will not be clipped.
        rc.X += 1
        rc.Y += 1
        rc.Width -= 2
        rc.Height -= 2

        Using path As GraphicsPath = GetPath(rc, radius)
            Using brush As Brush = New SolidBrush(Color.FromArgb(transparency, fillColor))
                e.Graphics.FillPath(brush, path)
            End Using
        End Using

    End Sub

    'A path of rounded corners 
    Protected Function GetPath(ByVal rc As Rectangle, ByVal r As Integer) As GraphicsPath
        Dim x As Integer = rc.X, y As Integer = rc.Y, w As Integer = rc.Width, h As Integer = rc.Height
        ' AddArc takes the size of the arc's bounding box, so the radius becomes a diameter. It is
        ' clamped to the width and height so the corner arcs cannot overlap past the rectangle.
        r <<= 1 'Double radius

        Dim path As New GraphicsPath()

        If r > 0 Then
            If r > h Then r = h
            If r > w Then r = w

            ' The arcs run clockwise from the top-left corner at 180, 270, 0 and 90 degrees.
            ' CloseFigure joins them with straight edges.
            path.AddArc(x, y, r, r, 180, 90)
            path.AddArc(x + w - r, y, r, r, 270, 90)
            path.AddArc(x + w - r, y + h - r, r, r, 0, 90)
            path.AddArc(x, y + h - r, r, r, 90, 90)
            path.CloseFigure()
        Else
            ' A zero or negative radius gives a plain rectangle.
            path.AddRectangle(rc)
        End If

        Return path
    End Function

    Private Sub btnClear_Click(sender As Object, e As EventArgs) Handles btnClear.Click
        clearall()
    End Sub

    ''' <summary>
    ''' Also hides the error label and focuses the first box, so the next digit lands in the right
    ''' place.
    ''' </summary>
    Private Sub clearall()
        txtPin1.Text = String.Empty
        txtPin2.Text = String.Empty
        txtPin3.Text = String.Empty
        txtPin4.Text = String.Empty
        lblValidation.Visible = False
        lblValidation.SendToBack()
        txtPin1.Select()
    End Sub
End Class
