' Shows the visible values of the first user-defined list field as clickable tiles, either a
' scaled logo or a text label, and raises ShowVisitorPage after storing the clicked value in
' _Udfdefaultvalue. The back button raises ShowStartPage instead. The constructor stores the
' settings and wires the back button. InitUI sizes the window and disposes any previous tiles,
' CreateLogoButton builds the tiles and sizes their grid, and ShowMe makes the window visible and
' applies the language. InitUI must run before CreateLogoButton, because it removes every tile in
' pnlButton.
Imports System
Imports System.Collections.Generic
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms
Imports SolveZo.BusinessObjects
Imports System.Drawing

Public Class LoginWithLogoUI

    'define events
    Public Event ShowStartPage()
    ''' <summary>
    ''' Both events are raised only after the window hides itself, so a handler can show the next
    ''' page straight away.
    ''' </summary>
    Public Event ShowVisitorPage()

    'define needed variable
    Public _langauge As VisitorLanguage
    Private _localSettings As SolveZo.BusinessObjects.SolveZoLocalSettings
    Private _globalSetting As SolveZo.BusinessObjects.SolveZoGlobalSettings
    Private _languagecode As String = String.Empty
    ''' <summary>
    ''' ShowMe replaces this list, but CreateLogoButton reloads it from the global settings before
    ''' building tiles.
    ''' </summary>
    Private _Values As List(Of UserDefinedListValue) = New List(Of UserDefinedListValue)
    Private DynamicButtonTop As Integer = 20
    ''' <summary>
    ''' Scales the vertical gap below the header: CInt(10 * 1.5) gives 15 pixels.
    ''' </summary>
    Private _windowsSizeFactor As Single = 1.5
    Private _locationVisitorScreenSettings As LocationVisitorScreenSettings

    ''' <summary>
    ''' Public so that a handler of ShowVisitorPage can read which tile was clicked; it holds that
    ''' tile's Tag text.
    ''' </summary>
    Public _Udfdefaultvalue As String = ""

    ''' <summary>
    ''' Each tile is 300 by 175 with a 30 pixel margin on every side, laid out at most 4 across and
    ''' 2 down.
    ''' </summary>
    Dim fixedWidth As Integer = 300
    Dim fixedHeight As Integer = 175
    Dim controlPadding As Integer = 30
    Dim containerPadding As Integer = 30
    Dim cntHorizontal As Integer = 4
    Dim cntVertical As Integer = 2

    'Constructor
    Public Sub New(ByVal localSettings As SolveZo.BusinessObjects.SolveZoLocalSettings, ByVal globalSetting As SolveZo.BusinessObjects.SolveZoGlobalSettings, ByVal locationVisitorScreenSettings As LocationVisitorScreenSettings)
        InitializeComponent()
        _localSettings = localSettings
        _globalSetting = globalSetting
        _locationVisitorScreenSettings = locationVisitorScreenSettings

        AddHandler pbNavigateBack.Click, AddressOf pbNavigateBack_Click

    End Sub


    Public Sub InitUI()
        Dim _mylist As List(Of SolveZo.BusinessObjects.UserDefinedListValue) = New List(Of SolveZo.BusinessObjects.UserDefinedListValue)


        If (_globalSetting.UserDefinedFields.ListField1.Active) Then

            _mylist = _globalSetting.UserDefinedFields.ListField1.List.Values.FindAll(Function(p) p.Visible AndAlso Not p.Logoimage Is Nothing)

        End If
        'define the window size
        Dim winWidth As Integer = fixedWidth * cntHorizontal + controlPadding * cntHorizontal * 2 + containerPadding * 2
        Dim winHeight As Integer = fixedHeight * cntVertical + controlPadding * cntVertical * 2 + containerPadding * 2 + lblLoginWithLogoHeader.Height
        Me.Size = New Size(winWidth, winHeight)
        ' Disposing a child removes it from the Controls collection, so the loop runs backwards to
        ' keep the remaining indices valid.
        For i As Integer = pnlButton.Controls.Count - 1 To 0 Step -1
            pnlButton.Controls(i).Dispose()
        Next
        pnlButton.Controls.Clear()

        SolveZo.Common.Helper.CenterInForm(Me, Me.ClientSize)

        'For Top
        Me.Top = 10
        Me.Top = Me.Bottom + CInt(10 * _windowsSizeFactor)
        Me.Top = lblLoginWithLogoHeader.Bottom + CInt(10 * _windowsSizeFactor)
        Me.Top = lblLoginWithLogoHeader.Bottom + CInt(10 * _windowsSizeFactor)
        Me.Top = lblLoginWithLogoHeader.Bottom + CInt(10 * _windowsSizeFactor)
        ' Only the last assignment decides the position: Top ends as the header label's Bottom
        ' plus 15.
        Me.Top = lblLoginWithLogoHeader.Bottom + CInt(10 * _windowsSizeFactor)

        ' The back button sits 7 pixels above the header's top and 10 pixels in from the right
        ' edge, and is brought to the front so the header cannot cover it.
        pbNavigateBack.Top = lblLoginWithLogoHeader.Top - 7
        ' With Width 1500 and the 41 pixel button, Left becomes 1449.
        pbNavigateBack.Left = Me.Width - pbNavigateBack.Width - 10
        pbNavigateBack.BringToFront()

        ' A colour left at its default compares equal to Nothing, so the header keeps its designer
        ' colour unless a colour is configured.
        If Not _locationVisitorScreenSettings.ForeColor.ActualColor = Nothing Then
            lblLoginWithLogoHeader.ForeColor = _locationVisitorScreenSettings.ForeColor.ActualColor
        End If


    End Sub

    'Methods
    Public Sub ShowMe(ByVal langauge As VisitorLanguage, ByVal Values As List(Of SolveZo.BusinessObjects.UserDefinedListValue))
        Me.Visible = True
        _langauge = langauge
        _Values = Values


        'center horiznotally
        Panel1.Width = Panel1.Width

        'So that the labels ect get set to the correct language for the selected visitorLanguage object
        SetLanguage(_langauge)

        Me.BringToFront()

    End Sub

#Region "Navigation"
    Private Sub pbNavigateBack_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        NavigateBack()
    End Sub

    Private Sub NavigateBack()
        Me.Visible = False
        RaiseEvent ShowStartPage()

    End Sub

    Public Sub SetLanguage(ByVal langauge As VisitorLanguage)

        ' The header text is looked up in the language object by its English text as the key.
        lblLoginWithLogoHeader.Text = langauge.GetElementValue("Click at the company logo that you want to visit!")

        ' Maps the language object's Code element to a culture-style code; any unknown or missing
        ' code falls back to en-US.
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
#End Region

    Public Sub CreateLogoButton()
        DynamicButtonTop = 0

        'add UDF values depends on if they have been defined as visible or not
        'for UDF list1
        _Values = _globalSetting.UserDefinedFields.ListField1.List.Values
        If _globalSetting.UserDefinedFields.ListField1.Active Then
            ' Each visible value gets one tile, a logo if it has an image and a text tile
            ' otherwise; hidden values get none, and tiles follow the list order.
            For Each UdfListValue As SolveZo.BusinessObjects.UserDefinedListValue In _Values

                If UdfListValue.Visible AndAlso Not UdfListValue.Logoimage Is Nothing Then

                    'new panel control:
                    Dim _pnlPic As Panel = createLogoPanel(UdfListValue.Logoimage, UdfListValue.Value)
                    pnlButton.Controls.Add(_pnlPic)
                End If

                If UdfListValue.Visible AndAlso UdfListValue.Logoimage Is Nothing Then

                    'new panel control:
                    Dim _pnlPic As Panel = createTextPanel(UdfListValue.Value)
                    pnlButton.Controls.Add(_pnlPic)
                End If
            Next

#Region "Anordnung nach Rows und Columns"
            'Create Panel to assign controls
            'Auto set controls to panels and pannels to panel
            If pnlButton.Controls.Count > 0 Then
                Dim _cntHor As Integer
                Dim _cntVer As Integer

                ' More than four tiles sizes the panel for the full 4 by 2 grid; otherwise it is
                ' one row exactly as wide as the tiles.
                If pnlButton.Controls.Count > cntHorizontal Then
                    _cntHor = 4
                    _cntVer = 2
                Else
                    _cntHor = pnlButton.Controls.Count
                    _cntVer = 1
                End If

                ' The first tile stands for all of them because every tile is built with the same
                ' size and margin. With 3 tiles the width is 3*(300+60) = 1080 and the height
                ' 175+60 = 235; with 6 tiles it is 1440 by 470.
                pnlButton.Width = _cntHor * (pnlButton.Controls(0).Width + pnlButton.Controls(0).Margin.Left + pnlButton.Controls(0).Margin.Right)
                pnlButton.Height = _cntVer * (pnlButton.Controls(0).Height + pnlButton.Controls(0).Margin.Top + pnlButton.Controls(0).Margin.Bottom)
                CenterControlInParent(pnlButton)
            End If
#End Region
        End If
    End Sub

    'Create and configure Picturebox
    Private Function createLogoPanel(ByVal bitmap As Image, ByVal strUdfListValue As String) As Panel
        Dim btnDynamicButton As New PictureBox()
        ' The Tag carries the list value so the one shared click handler knows which tile was
        ' chosen.
        btnDynamicButton.Tag = strUdfListValue
        ' Only the picture box is wired, so a click on the panel's white area around a smaller
        ' logo does nothing.
        AddHandler btnDynamicButton.Click, AddressOf Me.btnDynamicButton_Click

        Dim _pnlPic As New Panel
        _pnlPic.BackColor = Color.White
        _pnlPic.Margin = New Padding(controlPadding)

        btnDynamicButton.Image = bitmap

        btnDynamicButton.Size = New Size(fixedWidth, fixedHeight)
        _pnlPic.Size = New Size(fixedWidth, fixedHeight)

        ' The picture box is resized to the logo's scaled size before it is centred, so centring
        ' uses the final size.
        Call calculateHW(btnDynamicButton.Image, btnDynamicButton)
        _pnlPic.Controls.Add(btnDynamicButton)
  
        _pnlPic.BorderStyle = BorderStyle.FixedSingle

        'center Picturebox inside Panel
        CenterControlInParent(btnDynamicButton)
        Return _pnlPic

    End Function

    'Create and configure Button
    Private Function createTextPanel(ByVal strUdfListValue As String) As Panel
        Dim btnDynamicButtonLabel As New Label
        btnDynamicButtonLabel.TextAlign = ContentAlignment.MiddleCenter
        btnDynamicButtonLabel.Text = strUdfListValue
        ' The label fills the whole tile, so a click anywhere on it counts, and its Tag matches
        ' what a logo tile would carry.
        btnDynamicButtonLabel.Tag = strUdfListValue

        AddHandler btnDynamicButtonLabel.Click, AddressOf Me.btnDynamicButton_Click

        Dim _pnlButton As New Panel

        _pnlButton.BackColor = Color.White
        _pnlButton.Margin = New Padding(controlPadding)

        btnDynamicButtonLabel.Size = New Size(fixedWidth, fixedHeight)
        _pnlButton.Size = New Size(fixedWidth, fixedHeight)

        _pnlButton.Controls.Add(btnDynamicButtonLabel)

        _pnlButton.BorderStyle = BorderStyle.FixedSingle

        'center Button inside Panel
        CenterControlInParent(btnDynamicButtonLabel)
        Return _pnlButton
    End Function

    'Center Logo inside Logo-Panel
    Private Sub CenterControlInParent(ByVal ctrlToCenter As Control)
        ' Each offset is half the size difference. For example, a 300 wide parent and a 200 wide
        ' child give Left 50, and a larger child gets a negative offset.
        ctrlToCenter.Left = Convert.ToInt32(((ctrlToCenter.Parent.Width - ctrlToCenter.Width) / 2))
        ctrlToCenter.Top = Convert.ToInt32(((ctrlToCenter.Parent.Height - ctrlToCenter.Height) / 2))

    End Sub

    'calculate the height and widht of Logo
    Private Sub calculateHW(ByRef img As Image, ByRef pnl As PictureBox)
        ' Keeps the logo's aspect ratio inside 300 by 175. A logo that already fits keeps its
        ' natural size and is not enlarged.
        Dim _height = img.Height
        Dim _width = img.Width



        Dim tmp_h As Double = _height
        Dim tmp_w As Double = _width

        'set the new height and width of the logo:
        If _width > fixedWidth OrElse _height > fixedHeight Then
            'get new heigt or widht
            Dim tmpfac As Double = 1
            ' The logo is first scaled to the full height. If the width then exceeds 300, it is
            ' scaled to the width instead. For example, 600 by 200 becomes 525 by 175 and then 300
            ' by 100, while 200 by 350 becomes 100 by 175.
            tmpfac = _height / fixedHeight

            tmp_w = _width / tmpfac
            tmp_h = fixedHeight

            If tmp_w > fixedWidth Then
                tmpfac = tmp_w / fixedWidth
                tmp_h = fixedHeight / tmpfac
                tmp_w = fixedWidth
            End If
        End If

        ' CInt rounds the scaled sizes to the nearest pixel.
        pnl.Height = CInt(tmp_h)
        pnl.Width = CInt(tmp_w)
        'Stretch the image to avoid the gap between outer border of picturebox and image
        pnl.SizeMode = PictureBoxSizeMode.StretchImage

    End Sub

    'If a UDF list value is clicked, the visitor will be redirected to the visitor data page.
    Protected Sub btnDynamicButton_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The sender is the logo's picture box or the text tile's label, and both carry the list
        ' value in Tag.
        Dim btn As Control = CType(sender, Control)
        _Udfdefaultvalue = Convert.ToString(btn.Tag)
        Me.Visible = False
        RaiseEvent ShowVisitorPage()
    End Sub

    'Designing the form
    Private Sub LoginWithLogoUI_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' GetPath doubles this radius, so each corner arc fits a 40 pixel square.
        Dim iRadius As Integer = 20


        Dim rc = ClientRectangle
        ' Shrinking the rectangle by one pixel on each side keeps the path inside the client area.
        rc.X += 1
        rc.Y += 1
        rc.Width -= 2
        rc.Height -= 2

        Using pth = GetPath(rc, iRadius)
            ' The local settings hold the background colour as an integer ARGB value.
            Using br As Brush = New SolidBrush(Color.FromArgb(_localSettings.VisitQueuePageBackColor))
                e.Graphics.FillPath(br, pth)
            End Using
        End Using

    End Sub

    ''' <summary>
    ''' Builds a rounded rectangle from four 90 degree arcs, clockwise from the top-left corner. The
    ''' doubled radius is cut down to the rectangle's height or width so arcs cannot overlap past
    ''' the edges, and a radius of zero or less gives a plain rectangle. The caller owns the
    ''' returned path and disposes it.
    ''' </summary>
    Protected Function GetPath(ByVal rc As Rectangle, ByVal r As Integer) As GraphicsPath
        Dim x As Integer = rc.X, y As Integer = rc.Y, w As Integer = rc.Width, h As Integer = rc.Height
        r <<= 1
        Dim gp As New GraphicsPath()

        If r > 0 Then
            If r > h Then
                r = h
            End If
            If r > w Then
                r = w
            End If
            gp.AddArc(x, y, r, r, 180, 90)
            gp.AddArc(x + w - r, y, r, r, 270, 90)
            gp.AddArc(x + w - r, y + h - r, r, r, 0, 90)
            gp.AddArc(x, y + h - r, r, r, 90, 90)
            gp.CloseFigure()
        Else
            gp.AddRectangle(rc)
        End If

        Return gp
    End Function

End Class
