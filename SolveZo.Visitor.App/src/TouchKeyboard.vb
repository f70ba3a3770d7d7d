' Builds an on-screen touch keyboard as a grid of KeyButton controls and turns each tap into
' simulated keystrokes through SendKeys. The constructor stores the layout and settings, then
' SetLanguage fills _keyList with one string array per row, and then CreateKeyboard turns every
' string into a sized button inside a centred row panel. Every button's Click goes to
' KeyTouch_Click, which raises ChangeKeyboard for the mode-switch keys, toggles the shift state,
' or passes the key to SendKey. The shift flag is shared state: FirstChartToTitelCase, ShiftPress
' and taps on the shift key change it, and UpdateDisplayText then rewrites the case of every
' single-character key.
Imports System.Windows.Forms
Imports Alnovik.Common
Imports System.Drawing
Imports SolveZo.BusinessObjects
Imports SolveZo.Common
Imports SolveZo.Manager.App


Public Partial Class TouchKeyboard
    Inherits UserControl

#Region "Variables"

    Public Shadows Enum LayoutTypes
        English
        Swedish
        Norway
        Denmark
        Germany
        Austria
        Polish
        Finnish
        Latvian
        Estonia
        Italian
        Numeric
        NumericOnly
    End Enum

    Public Enum KeyboardTypes
        Character
        Numeric
    End Enum

    ''' <summary>
    ''' Chosen once in the constructor; changing it later does not rebuild the keys, though
    ''' UpdateDisplayText and the backspace and enter sizing still read it.
    ''' </summary>
    Private _LayoutType As LayoutTypes

    ''' <summary>
    ''' Rows in top-to-bottom order; plain characters are sent as typed, while tokens such as
    ''' "shift", "space", "tab" and "numeric_switch" get special sizing and handling in
    ''' CreateKeyboard and KeyTouch_Click.
    ''' </summary>
    Private _keyList As New List(Of String())

    ''' <summary>
    ''' Each holds the last backspace or enter button that CreateKeyboard built, so the host can
    ''' reach it directly.
    ''' </summary>
    Public BackspaceKey As KeyButton = Nothing
    Public EnterKey As KeyButton = Nothing

    ''' <summary>
    ''' Acts as a one-shot shift: KeyTouch_Click clears it after the next ordinary key is sent.
    ''' </summary>
    Private _isShiftKeyPressed As Boolean = False

    ''' <summary>
    ''' Scale factors that GetWindowsSizeFactor applies to key width, key height and font size.
    ''' </summary>
    Private Const KEYBOARD_SIZE_SMALL As Single = 0.75
    Private Const KEYBOARD_SIZE_DEFAULT As Single = 1.0
    Private Const KEYBOARD_SIZE_MEDIUM As Single = 1.25
    Private Const KEYBOARD_SIZE_LARGE As Single = 1.5

    Private _localSettings As SolveZoLocalSettings = Nothing
    Private _globalsettings As SolveZoGlobalSettings = Nothing

#End Region

#Region "Properties"

    Public Property LayoutType() As LayoutTypes
        Get
            Return _LayoutType
        End Get
        Set(ByVal value As LayoutTypes)
            _LayoutType = value
        End Set
    End Property

#End Region

#Region "Events"

    Public Event KeyTouch(ByVal mKey As String)
    ''' <summary>
    ''' Raised by the "123" and "ABC" keys; swapping the visible keyboard is left to the handler.
    ''' </summary>
    Public Event ChangeKeyboard(ByVal mKeyboardType As TouchKeyboard.KeyboardTypes)

#End Region

#Region "Functions"

    ''' <summary>
    ''' Settings must be stored before SetLanguage, which reads both of them, and SetLanguage must
    ''' run before CreateKeyboard, which iterates the rows it fills.
    ''' </summary>
    Public Sub New(ByVal mLayoutType As LayoutTypes, ByVal mLocalSettings As SolveZoLocalSettings, ByVal mGlobalSettings As SolveZoGlobalSettings)

        InitializeComponent()
        LayoutType = mLayoutType
        _localSettings = mLocalSettings
        _globalsettings = mGlobalSettings
        SetLanguage()
        CreateKeyboard()
    End Sub

    ''' <summary>
    ''' Only the emergency-list shortcut key varies at run time; every other key label is fixed per
    ''' layout.
    ''' </summary>
    Private Sub SetLanguage()

        ' clear keys.
        _keyList.Clear()
        _keyList = New List(Of String())
        Dim keyConverter As New KeysConverter()
        ' The key from GetEmergencyList is turned into its display name so that it can be placed
        ' into the configured shortcut text.
        Dim emergencylistKeyCode As String = keyConverter.ConvertToString(GetEmergencyList.GetEmergencyKey(_globalsettings))

        ' Any "F11" inside the configured shortcut is replaced by that key name; the result is
        ' used both as a key label and, in SendKey, as a key to wrap in braces.
        Dim emergencyListPrintShortcuts As String = _
            _localSettings.EmergencyListSettings.EmergencyListPrintShortcutKey.Replace("F11", emergencylistKeyCode)

        Select Case LayoutType
            Case LayoutTypes.English
                _keyList.Add(New String() {"q", "w", "e", "r", "t", "y", "u", "i", "o", "p"})
                _keyList.Add(New String() {"a", "s", "d", "f", "g", "h", "j", "k", "l"})
                _keyList.Add(New String() {"shift", "z", "x", "c", "v", "b", "n", "m", "enter"})
                ' The flag comes from the application-wide settings object rather than the
                ' _localSettings passed to the constructor. When it is set, the shortcut key is
                ' appended as the last key of the bottom row.
                If VisitorApplication.Singleton.LocalSettings.ActivateEmergencyListFunctionAtKiosk Then
                    _keyList.Add(New String() {"tab", "numeric_switch", "space", ".", "@", "backspace", emergencyListPrintShortcuts})

                Else
                    _keyList.Add(New String() {"tab", "numeric_switch", "space", ".", "@", "backspace"})

                End If

            Case LayoutTypes.Swedish
                _keyList.Add(New String() {"q", "w", "e", "r", "t", "y", "u", "i", "o", "p", "å"})
                _keyList.Add(New String() {"a", "s", "d", "f", "g", "h", "j", "k", "l", "ö", "ä"})
                _keyList.Add(New String() {"shift", "z", "x", "c", "v", "b", "n", "m", "enter"})
                If VisitorApplication.Singleton.LocalSettings.ActivateEmergencyListFunctionAtKiosk Then
                    _keyList.Add(New String() {"tab", "numeric_switch", "space", ".", "@", "backspace", emergencyListPrintShortcuts})

                Else
                    _keyList.Add(New String() {"tab", "numeric_switch", "space", ".", "@", "backspace"})
                End If


            ' This bottom row never gets the shortcut key; CreateKeyboard places it in a separate
            ' panel for this layout instead.
            Case LayoutTypes.Norway
                _keyList.Add(New String() {"q", "w", "e", "r", "t", "y", "u", "i", "o", "p", "å"})
                _keyList.Add(New String() {"a", "s", "d", "f", "g", "h", "j", "k", "l", "ø", "æ"})
                _keyList.Add(New String() {"shift", "z", "x", "c", "v", "b", "n", "m", "enter"})
                _keyList.Add(New String() {"tab", "numeric_switch", "space", ".", "@", "backspace"})

            Case LayoutTypes.Denmark
                _keyList.Add(New String() {"q", "w", "e", "r", "t", "y", "u", "i", "o", "p", "å"})
                _keyList.Add(New String() {"a", "s", "d", "f", "g", "h", "j", "k", "l", "æ", "ø"})
                _keyList.Add(New String() {"shift", "z", "x", "c", "v", "b", "n", "m", "enter"})
                If VisitorApplication.Singleton.LocalSettings.ActivateEmergencyListFunctionAtKiosk Then
                    _keyList.Add(New String() {"tab", "numeric_switch", "space", ".", "@", "backspace", emergencyListPrintShortcuts})

                Else
                    _keyList.Add(New String() {"tab", "numeric_switch", "space", ".", "@", "backspace"})
                End If


            Case LayoutTypes.Germany
                _keyList.Add(New String() {"q", "w", "e", "r", "t", "z", "u", "i", "o", "p", "ü"})
                _keyList.Add(New String() {"a", "s", "d", "f", "g", "h", "j", "k", "l", "ö", "ä"})
                _keyList.Add(New String() {"shift", "y", "x", "c", "v", "b", "n", "m", "enter"})
                If VisitorApplication.Singleton.LocalSettings.ActivateEmergencyListFunctionAtKiosk Then
                    _keyList.Add(New String() {"tab", "numeric_switch", "space", ".", "@", "backspace", emergencyListPrintShortcuts})

                Else
                    _keyList.Add(New String() {"tab", "numeric_switch", "space", ".", "@", "backspace"})
                End If


            Case LayoutTypes.Austria
                _keyList.Add(New String() {"q", "w", "e", "r", "t", "z", "u", "i", "o", "p", "ü"})
                _keyList.Add(New String() {"a", "s", "d", "f", "g", "h", "j", "k", "l", "ö", "ä"})
                _keyList.Add(New String() {"shift", "y", "x", "c", "v", "b", "n", "m", "enter"})
                If VisitorApplication.Singleton.LocalSettings.ActivateEmergencyListFunctionAtKiosk Then
                    _keyList.Add(New String() {"tab", "numeric_switch", "space", ".", "@", "backspace", emergencyListPrintShortcuts})

                Else
                    _keyList.Add(New String() {"tab", "numeric_switch", "space", ".", "@", "backspace"})
                End If


            Case LayoutTypes.Polish
                _keyList.Add(New String() {"q", "w", "e", "r", "t", "y", "u", "i", "o", "p", "ę", "ó"})
                _keyList.Add(New String() {"a", "s", "d", "f", "g", "h", "j", "k", "l", "ą", "ś", "ł"})
                _keyList.Add(New String() {"shift", "z", "x", "c", "v", "b", "n", "m", "ź", "ż", "ć", "ń", "enter"})
                If VisitorApplication.Singleton.LocalSettings.ActivateEmergencyListFunctionAtKiosk Then
                    _keyList.Add(New String() {"tab", "numeric_switch", "space", ".", "@", "backspace", emergencyListPrintShortcuts})

                Else
                    _keyList.Add(New String() {"tab", "numeric_switch", "space", ".", "@", "backspace"})
                End If


            Case LayoutTypes.Finnish
                _keyList.Add(New String() {"q", "w", "e", "r", "t", "y", "u", "i", "o", "p", "å"})
                _keyList.Add(New String() {"a", "s", "d", "f", "g", "h", "j", "k", "l", "ö", "ä"})
                _keyList.Add(New String() {"shift", "z", "x", "c", "v", "b", "n", "m", "enter"})
                If VisitorApplication.Singleton.LocalSettings.ActivateEmergencyListFunctionAtKiosk Then
                    _keyList.Add(New String() {"tab", "numeric_switch", "space", ".", "@", "backspace", emergencyListPrintShortcuts})

                Else
                    _keyList.Add(New String() {"tab", "numeric_switch", "space", ".", "@", "backspace"})
                End If

            Case LayoutTypes.Latvian
                _keyList.Add(New String() {"ū", "g", "j", "r", "m", "v", "n", "z", "ē", "č", "ž", "h", "ķ", "f"})
                _keyList.Add(New String() {"š", "u", "s", "i", "l", "d", "a", "t", "e", "c", "ō", "ŗ"})
                _keyList.Add(New String() {"shift", "ģ", "ņ", "b", "ī", "k", "p", "o", "ā", "ļ", "enter"})
                If VisitorApplication.Singleton.LocalSettings.ActivateEmergencyListFunctionAtKiosk Then
                    _keyList.Add(New String() {"tab", "numeric_switch", "space", ".", "@", "backspace", emergencyListPrintShortcuts})
                Else
                    _keyList.Add(New String() {"tab", "numeric_switch", "space", ".", "@", "backspace"})
                End If

            Case LayoutTypes.Estonia
                _keyList.Add(New String() {"q", "w", "e", "r", "t", "y", "u", "i", "o", "p", "ü", "õ"})
                _keyList.Add(New String() {"a", "s", "d", "f", "g", "h", "j", "k", "l", "ö", "ä", "š"})
                _keyList.Add(New String() {"shift", "ž", "z", "x", "c", "v", "b", "n", "m", "enter"})
                If VisitorApplication.Singleton.LocalSettings.ActivateEmergencyListFunctionAtKiosk Then
                    _keyList.Add(New String() {"tab", "numeric_switch", "space", ".", "@", "backspace", emergencyListPrintShortcuts})
                Else
                    _keyList.Add(New String() {"tab", "numeric_switch", "space", ".", "@", "backspace"})
                End If

            Case LayoutTypes.Italian
                _keyList.Add(New String() {"q", "w", "e", "r", "t", "y", "u", "i", "o", "p", "é", "í", "ú"})
                _keyList.Add(New String() {"a", "s", "d", "f", "g", "h", "j", "k", "l", "ç", "ó"})
                _keyList.Add(New String() {"shift", "z", "x", "c", "v", "b", "n", "m", "enter"})
                If VisitorApplication.Singleton.LocalSettings.ActivateEmergencyListFunctionAtKiosk Then
                    _keyList.Add(New String() {"tab", "numeric_switch", "space", ".", "@", "backspace", emergencyListPrintShortcuts})
                Else
                    _keyList.Add(New String() {"tab", "numeric_switch", "space", ".", "@", "backspace"})
                End If


            ' This row set switches back with "character_switch" rather than "numeric_switch", and
            ' it has no shift key.
            Case LayoutTypes.Numeric
                _keyList.Add(New String() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "0"})
                _keyList.Add(New String() {"-", "_", "/", ":", ";", "(", ")", "$", "&", "@"})
                _keyList.Add(New String() {"+", "#", ".", ",", "?", "!", "'", """", "backspace"})
                _keyList.Add(New String() {"character_switch", "space", "enter"})

            ' A 3x3 digit pad with a bottom row; CreateKeyboard gives backspace and enter the
            ' normal key width with the labels "Back" and "OK" for this layout only.
            Case LayoutTypes.NumericOnly
                _keyList.Add(New String() {"1", "2", "3"})
                _keyList.Add(New String() {"4", "5", "6"})
                _keyList.Add(New String() {"7", "8", "9"})
                _keyList.Add(New String() {"backspace", "0", "enter"})

        End Select

    End Sub

    ''' <summary>
    ''' Maps the configured keyboard size to a scale factor; any size outside the four cases leaves
    ''' factor at its default value of 0.
    ''' </summary>
    Private Function GetWindowsSizeFactor() As Single

        Dim factor As Single
        Select Case _localSettings.KeyboardSize
            Case SolveZoLocalSettings.ControlSize.Small
                factor = KEYBOARD_SIZE_SMALL
            Case SolveZoLocalSettings.ControlSize.Default
                factor = KEYBOARD_SIZE_DEFAULT
            Case SolveZoLocalSettings.ControlSize.Medium
                factor = KEYBOARD_SIZE_MEDIUM
            Case SolveZoLocalSettings.ControlSize.Large
                factor = KEYBOARD_SIZE_LARGE
        End Select
        Return factor
    End Function


    ''' <summary>
    ''' Returns a copy of the image in which every near-white pixel, meaning all three channels
    ''' above 240, is replaced with mColor; the input bitmap is left unchanged.
    ''' </summary>
    Private Function SetImageColor(ByVal img1 As Bitmap, ByVal mColor As Color) As Bitmap

        Dim bitmap As New Bitmap(img1)

        Dim x, y As Integer
        Dim r, g, b As Byte

        For x = 0 To bitmap.Width - 1
            For y = 0 To bitmap.Height - 1
                r = bitmap.GetPixel(x, y).R
                g = bitmap.GetPixel(x, y).G
                b = bitmap.GetPixel(x, y).B

                If r > 240 And g > 240 And b > 240 Then
                    bitmap.SetPixel(x, y, mColor)
                End If

            Next
        Next

        Return bitmap

    End Function

    Private Sub CreateKeyboard()

        ' CInt rounds half to even, so Medium (1.25) gives 100 x 62 because 62.5 rounds down, and
        ' Small (0.75) gives 60 x 38 because 37.5 rounds up.
        Dim keyWidth As Integer = CInt(80 * GetWindowsSizeFactor())
        Dim keyHeight As Integer = CInt(50 * GetWindowsSizeFactor())

        Dim x As Integer = 0
        Dim y As Integer = 0
        Dim spacerPos As Integer = 0
        ' Records the x of the å key in its row; it is used only to place the separate Norway
        ' shortcut panel.
        Dim pos4 As Integer = 0

        For Each keyRow() As String In _keyList

            Dim KeyPanel As New Panel()

            KeyPanel.Location = New Point(5, y)
            ' The width starts at a 5 px margin, and each key then adds its own width plus a 10 px
            ' gap. For example, a 10-key row at factor 1 ends up 5 + 10 * 90 = 905 px wide.
            KeyPanel.Size = New Size(5, keyHeight + 10)

            x = 5
            ' Set to a key width by the shortcut key and never reset inside the row, so it shifts
            ' that key and every key after it one key width to the right.
            Dim specialKeyWidth As Integer = 0

            For Each key As String In keyRow

                Dim newKey As New KeyButton()

                With newKey

                    .SetBackColor(Color.FromArgb(_localSettings.KeyBackColor))
                    .SetTextColor(Color.FromArgb(_localSettings.KeyTextColor))
                    .SetBorderColor(Color.FromArgb(_localSettings.KeyBorderColor))

                    Dim fontSize As Single = 18 * GetWindowsSizeFactor()
                    newKey.Font = New Font("Microsoft Sans Serif", fontSize, FontStyle.Regular, GraphicsUnit.Point, 0)

                    ' Cases are tested in order, so if the configured shortcut text equals an
                    ' earlier token such as "tab", the earlier case wins.
                    Select Case key
                        Case "shift"
                            .Size = New Size(keyWidth + 30, keyHeight)
                            .ActionText = key
                            .Text = "Shift"

                        Case "backspace"
                            Select Case LayoutType
                                Case LayoutTypes.NumericOnly
                                    .Size = New Size(keyWidth, keyHeight)
                                    .Text = "Back"
                                Case Else
                                    ' This wider backspace has no Text set here, so what it shows
                                    ' depends on KeyButton's defaults.
                                    .Size = New Size(keyWidth + 55, keyHeight)

                            End Select

                            .ActionText = key
                            BackspaceKey = newKey

                        Case "enter"
                            Select Case LayoutType
                                Case LayoutTypes.NumericOnly
                                    .Size = New Size(keyWidth, keyHeight)
                                    .Text = "OK"
                                Case Else
                                    .Size = New Size(keyWidth + 30, keyHeight)
                                    .Text = "Enter"
                            End Select
                            .ActionText = key
                            EnterKey = newKey

                        Case "tab"
                            .Size = New Size(keyWidth, keyHeight)
                            .ActionText = key
                            .Text = "Tab"

                        Case "space"
                            ' The space key is four keys wide and, like backspace, gets no Text
                            ' here. Its panel's Top is kept as the row position for the Norway
                            ' shortcut panel.
                            .Size = New Size(keyWidth * 4, keyHeight)
                            .ActionText = key
                            spacerPos = KeyPanel.Top

                        Case "numeric_switch"
                            .Size = New Size(keyWidth, keyHeight)
                            .ActionText = key
                            .Text = "123"

                        Case "character_switch"
                            .Size = New Size(keyWidth, keyHeight)
                            .ActionText = key
                            .Text = "ABC"

                        Case "&"
                            .Size = New Size(keyWidth, keyHeight)
                            .ActionText = key
                            ' Text gets a doubled ampersand while ActionText keeps the single "&"
                            ' that is sent.
                            .Text = "&&"

                        ' Records the x position of the å column. For Norway it positions
                        ' the separate emergency list key panel.
                        Case "å", "Å"
                            ' x is still the left edge of this key within its row panel, before
                            ' the panels are centred.
                            pos4 = x + 4
                            .Size = New Size(keyWidth, keyHeight)
                            .ActionText = key
                            .Text = key

                        ' Compares against the raw configured setting, not the "F11"-replaced text
                        ' that SetLanguage put into the row.
                        Case _localSettings.EmergencyListSettings.EmergencyListPrintShortcutKey
                            .Size = New Size(keyWidth, keyHeight)
                            .ActionText = key
                            .Text = key
                            specialKeyWidth = keyWidth

                        Case Else
                            .Size = New Size(keyWidth, keyHeight)
                            .ActionText = key
                            .Text = key

                    End Select
                    ' Keys sit 4 px below the panel top. Worked example for the English bottom row
                    ' at factor 1 with the shortcut key: tab at 5, 123 at 95, space at 185, "." at
                    ' 515, "@" at 605, backspace (135 wide) at 695, and the shortcut at 840 + 80 =
                    ' 920, which makes the panel 1010 px wide.
                    .Location = New Point(x + specialKeyWidth, 4)

                    AddHandler newKey.Click, AddressOf KeyTouch_Click

                    KeyPanel.Controls.Add(newKey)

                    x += newKey.Width + 10
                    ' The panel grows by the same amount as x, plus the extra offset, so the
                    ' shifted shortcut key still fits inside it.
                    KeyPanel.Width += newKey.Width + 10 + specialKeyWidth

                End With

            Next

            Me.Controls.Add(KeyPanel)
            ' Rows stack with a 10 px gap, and every panel is keyHeight + 10 tall, so rows touch.
            y += keyHeight + 10

        Next


        ' The control's height is rebuilt as the sum of the panel heights. The width only grows
        ' here, so the size set by InitializeComponent acts as a lower limit.
        Me.Height = 5
        ' Resize parent
        For Each ctl As Control In Me.Controls
            If TypeOf ctl Is Panel Then
                Me.Width = Math.Max(Me.Width, ctl.Width)
                Me.Height += ctl.Height
            End If
        Next
        Me.Height -= 5

        For Each ctl As Control In Me.Controls
            If TypeOf ctl Is Panel Then
                ' Centres each row horizontally; for example, a 905 px row in a 1010 px control
                ' gets Left = 52 after CInt rounds 52.5 to even.
                ctl.Left = CInt((Me.Size.Width / 2) - (ctl.Size.Width / 2))
            End If
        Next

        ' This panel is added after the sizing and centring loops, so it is neither centred nor
        ' counted in the control's height. It sits 5 px below the top of the row that holds the
        ' space key, at the å key's x.
        If LayoutType = LayoutTypes.Norway Then
            Dim KeyPanel As New Panel()

            KeyPanel.Location = New Point(pos4, spacerPos + 5)
            KeyPanel.Size = New Size(keyWidth, keyHeight)

            Dim emergencyListkeyConverter As New KeysConverter()
            Dim emergencyListButtonKey As New KeyButton()
            With emergencyListButtonKey
                .SetBackColor(Color.FromArgb(_localSettings.KeyBackColor))
                .SetTextColor(Color.FromArgb(_localSettings.KeyTextColor))
                .SetBorderColor(Color.FromArgb(_localSettings.KeyBorderColor))

                Dim fontSize As Single = 18 * GetWindowsSizeFactor()
                .Font = New Font("Microsoft Sans Serif", fontSize, FontStyle.Regular, GraphicsUnit.Point, 0)
                .Size = New Size(keyWidth, keyHeight)
                ' Builds the same "F11"-replaced shortcut text that SetLanguage uses, so SendKey
                ' will recognise it and wrap it in braces.
                .ActionText = _localSettings.EmergencyListSettings.EmergencyListPrintShortcutKey.Replace("F11", emergencyListkeyConverter.ConvertToString(GetEmergencyList.GetEmergencyKey(_globalsettings)))
                .Text = _localSettings.EmergencyListSettings.EmergencyListPrintShortcutKey.Replace("F11", emergencyListkeyConverter.ConvertToString(GetEmergencyList.GetEmergencyKey(_globalsettings)))

                .Location = New Point(0, 0)
                AddHandler emergencyListButtonKey.Click, AddressOf KeyTouch_Click

                ' The panel is added whatever the setting; only the button inside it depends on
                ' the flag.
                If VisitorApplication.Singleton.LocalSettings.ActivateEmergencyListFunctionAtKiosk Then
                    KeyPanel.Controls.Add(emergencyListButtonKey)
                End If

            End With
            Me.Controls.Add(KeyPanel)


        End If


    End Sub

    ''' <summary>
    ''' Turns shift on when the caret is at the very start of the box, or right after a space, and
    ''' off otherwise; for example, "Ann |" with the caret after the space turns shift on, so the
    ''' next letter is capitalised.
    ''' </summary>
    Public Sub FirstChartToTitelCase(ByVal control As TextBox)

        _isShiftKeyPressed = False
        ' Testing SelectionStart < 1 first keeps the Substring call below from reading index -1.
        If control.SelectionStart < 1 Then
            _isShiftKeyPressed = True

        ElseIf control.Text.Substring(control.SelectionStart - 1, 1) = " " Then
            _isShiftKeyPressed = True

        End If

        UpdateDisplayText()

    End Sub

    ''' <summary>
    ''' Lets the host force the shift state and refresh the key labels in a single call.
    ''' </summary>
    Public Sub ShiftPress(ByVal shiftPressed As Boolean)
        _isShiftKeyPressed = shiftPressed
        UpdateDisplayText()
    End Sub

    ''' <summary>
    ''' ActionText carries what the key does; for letter keys, UpdateDisplayText has already put it
    ''' in the current case, so the character sent matches the label shown.
    ''' </summary>
    Private Sub KeyTouch_Click(ByVal sender As Object, ByVal e As EventArgs)

        Dim btn As KeyButton = CType(sender, KeyButton)

        If btn.ActionText IsNot Nothing AndAlso btn.ActionText <> String.Empty Then
            ' Matching is done on a lowercased copy, so the control tokens are still found after
            ' UpdateDisplayText changes case.
            Select Case btn.ActionText.ToLower()

                Case "character_switch"
                    RaiseEvent ChangeKeyboard(KeyboardTypes.Character)

                Case "numeric_switch"
                    RaiseEvent ChangeKeyboard(KeyboardTypes.Numeric)

                Case "shift"
                    ' Shift toggles, so a second tap cancels it without sending anything.
                    _isShiftKeyPressed = Not _isShiftKeyPressed
                    UpdateDisplayText()

                Case "space"
                    SendKey(" ")

                ' Backspace, enter, tab, the shortcut key and every character end up here; shift
                ' is cleared only after the key has been sent, so it affects exactly one key.
                Case Else
                    SendKey(btn.ActionText)
                    If _isShiftKeyPressed Then
                        _isShiftKeyPressed = False
                        UpdateDisplayText()
                    End If
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Converts the key to SendKeys syntax and, for ordinary characters, adjusts the case when Caps
    ''' Lock is on.
    ''' </summary>
    Private Sub SendKey(ByVal value As String)
        Dim checkCapsLock As Boolean = True
        Dim keyConverter As New KeysConverter()
        Select Case value
            ' Named keys and the characters that SendKeys treats as syntax are wrapped in braces;
            ' for example, "(" becomes "{(}" and "enter" becomes "{enter}". The shortcut case
            ' rebuilds the same "F11"-replaced text as SetLanguage.
            Case "backspace", "enter", "tab", "(", ")", "+", _localSettings.EmergencyListSettings.EmergencyListPrintShortcutKey.Replace("F11", keyConverter.ConvertToString(GetEmergencyList.GetEmergencyKey(_globalsettings)))
                value = "{" & value & "}"
                checkCapsLock = False
        End Select

        If checkCapsLock Then
            ' With Caps Lock on, the case is reversed as on a physical keyboard: "a" with shift
            ' off is sent as "A", and "A" with shift on is sent as "a". With Caps Lock off, the
            ' value goes out as it stands.
            If My.Computer.Keyboard.CapsLock Then

                If _isShiftKeyPressed Then
                    value = value.ToLower()
                Else
                    value = value.ToUpper()
                End If
            End If
        End If

        Windows.Forms.SendKeys.Send(value)

    End Sub

    ''' <summary>
    ''' Only keys whose label is one character long are changed, so labels such as "Shift", "Enter",
    ''' "123", "OK" and the "&amp;&amp;" label are left as they are. Both Text and ActionText are
    ''' updated, so what is sent follows what is shown.
    ''' </summary>
    Private Sub UpdateDisplayText()

        For Each ctl As Control In Me.Controls
            If TypeOf ctl Is Panel Then
                For Each pCtl As Control In ctl.Controls
                    If TypeOf pCtl Is KeyButton Then
                        Dim btn As KeyButton = CType(pCtl, KeyButton)
                        If btn.Text.Length = 1 Then
                            If _isShiftKeyPressed Then

                                ' The Italian accented keys swap to a different character rather
                                ' than changing case: unshifted "é" shows as "è", and shifted "è"
                                ' returns to "é".
                                If LayoutType = LayoutTypes.Italian Then
                                    btn.Text = GetItaliantextShift(btn.Text.ToUpper)
                                    btn.ActionText = GetItaliantextShift(btn.ActionText.ToUpper)
                                Else
                                    btn.Text = btn.Text.ToUpper
                                    btn.ActionText = btn.ActionText.ToUpper
                                End If
                            Else
                                If LayoutType = LayoutTypes.Italian Then
                                    btn.Text = GetItaliantext(btn.Text.ToLower)
                                    btn.ActionText = GetItaliantext(btn.ActionText.ToLower)
                                Else
                                    btn.Text = btn.Text.ToLower
                                    btn.ActionText = btn.ActionText.ToLower
                                End If
                            End If
                        End If
                    End If
                Next
            End If
        Next

    End Sub

    ''' <summary>
    ''' The input arrives uppercased, so it is lowercased for matching. For example, "È" matches "è"
    ''' and returns a lowercase "é", while "A" falls through unchanged.
    ''' </summary>
    Private Function GetItaliantextShift(ByVal keytext As String) As String
        Select Case keytext.ToLower()
            Case "è" : keytext = "é"
            Case "ì" : keytext = "í"
            Case "ù" : keytext = "ú"
            Case "ò" : keytext = "ç"
            Case "à" : keytext = "ó"
            Case Else
                keytext = keytext
        End Select

        Return keytext
    End Function

    ''' <summary>
    ''' This is the inverse of GetItaliantextShift, so "é" becomes "è", "ç" becomes "ò" and "ó"
    ''' becomes "à". Any other letter is returned in the lowercase it was given in.
    ''' </summary>
    Private Function GetItaliantext(ByVal keytext As String) As String
        Select Case keytext.ToLower()
            Case "é" : keytext = "è"
            Case "í" : keytext = "ì"
            Case "ú" : keytext = "ù"
            Case "ç" : keytext = "ò"
            Case "ó" : keytext = "à"
            Case Else
                keytext = keytext
        End Select

        Return keytext

    End Function


#End Region

End Class
