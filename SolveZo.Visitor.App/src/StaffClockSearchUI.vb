' Shows a kiosk list of hosts that staff pick their own name from, with a text filter and a letter
' strip for narrowing by first letter. ShowMe must run before any interaction: it stores the
' StaffClockUI that the click and focus handlers call, loads and sorts the full host list, and
' builds the list view and the letter strip. CreateEmployeeListView rebuilds the list view from a
' filtered copy of _hostlist and refills _dictionary, which the letter strip uses to scroll.
' SetFirstChar then highlights the letter of the first listed name. Layout and artwork are scaled
' once in InitUI by the window size factor.
Imports System.Windows.Forms.ListView
Imports SolveZo.BusinessObjects
Imports SolveZo.Common
Imports SolveZo.BusinessServices
Public Class StaffClockSearchUI

    Private _localSettings As SolveZoLocalSettings
    Private _langauge As VisitorLanguage = Nothing
    ''' <summary>
    ''' Screen scale; InitUI and CreateEmployeeListView only have artwork for 1, 1.5 and 2, and
    ''' other values keep the designer images and leave the arrow image list empty.
    ''' </summary>
    Private _windowsSizeFactor As Single = 0

    ''' <summary>
    ''' Full host list sorted by FullName and reloaded on each ShowMe; every text or letter filter
    ''' is taken from it, not from what is currently shown.
    ''' </summary>
    Private _hostlist As List(Of Host)
    ''' <summary>
    ''' Maps an upper-case first letter to the list view index of the first item starting with it;
    ''' rebuilt with each list so indices match the items shown.
    ''' </summary>
    Private _dictionary As Dictionary(Of String, Integer)

    Private _popupStaffClockSearch As StaffClockSearchPopup
    ''' <summary>
    ''' Set by ShowMe; the focus and click handlers call into it, so they rely on ShowMe having run.
    ''' </summary>
    Private _staffClock As StaffClockUI

    Public ReadOnly Property IsShowKeyboard As Boolean
        Get
            Return pnlSearch.Visible AndAlso txtSearch.Focused
        End Get
    End Property

    Public Sub New(ByVal localSettings As SolveZoLocalSettings, ByVal windowsSizeFactor As Single)
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _localSettings = localSettings
        _windowsSizeFactor = windowsSizeFactor
        ' Set before InitUI, which places the list below the search bar or below the clock
        ' depending on this visibility.
        pnlSearch.Visible = _localSettings.ShowSearchBoxAtKioskStaffModule

        ' The popup is added to Controls before InitUI sizes and positions its parts; ClearUI
        ' keeps it hidden.
        _popupStaffClockSearch = New StaffClockSearchPopup
        Me.Controls.Add(_popupStaffClockSearch)

        InitUI()

        AddHandler lblSearchWaterMark.Click, AddressOf SetSearchWaterMark
        AddHandler pnlSearch.Click, AddressOf SetSearchWaterMark

        AddHandler txtSearch.GotFocus, AddressOf SetSearchWaterMark
        AddHandler txtSearch.TextChanged, AddressOf txtSearch_TextChanged
        AddHandler txtSearch.KeyDown, AddressOf txtSearch_KeyDown
        AddHandler lvwHosts.Click, AddressOf lvwHosts_Click
    End Sub

    Private Sub InitUI()
        With Me
            ' set control size on resolution.
            Helper.SetControlSize(Me.lblDateTime, _windowsSizeFactor)
            Helper.SetControlSize(Me.pnlSearch, _windowsSizeFactor)
            Helper.SetControlSize(Me.pbNavigateBack, _windowsSizeFactor)
            Helper.SetControlSize(_popupStaffClockSearch, _windowsSizeFactor)
            Helper.SetControlSize(_popupStaffClockSearch.pnlButtons, _windowsSizeFactor)
            Helper.SetControlSize(_popupStaffClockSearch.pnlCheckIn, _windowsSizeFactor)
            Helper.SetControlSize(_popupStaffClockSearch.pnlCheckOut, _windowsSizeFactor)
            Helper.SetControlSize(_popupStaffClockSearch.pbNavigateBack, _windowsSizeFactor)

            Helper.SetControlSize(_popupStaffClockSearch.pnlStaffDetails, _windowsSizeFactor)
            '====================

            _popupStaffClockSearch.pbNavigateBack.Left = _popupStaffClockSearch.Width - _popupStaffClockSearch.pbNavigateBack.Width - 18

            ' Only 1.5 and 2.0 swap in larger artwork and shift the search box; at factor 1 the
            ' designer images and positions stay.
            Select Case _windowsSizeFactor
                Case 1.5

                    Me.pnlSearch.BackgroundImage = My.Resources.search_bar_750x60
                    _popupStaffClockSearch.pnlContainer.BackgroundImage = My.Resources.pop_up_box_903x472
                    _popupStaffClockSearch.pbCheckIn.Image = My.Resources.btn_blue_225x67
                    _popupStaffClockSearch.pbCheckout.Image = My.Resources.btn_blue_225x67
                    _popupStaffClockSearch.pbStaffDetails.Image = My.Resources.btn_black_225x67
                    _popupStaffClockSearch.pbNavigateBack.Image = My.Resources.close_60x60

                    _popupStaffClockSearch.pnlCheckOut.Left = _popupStaffClockSearch.pnlButtons.Width - _popupStaffClockSearch.pnlCheckOut.Width - 10
                    'check in/ out button

                    Helper.CenterInFormVertical(Me.lblSearchWaterMark, Me.pnlSearch.ClientSize)
                    ' The indent is 40 px scaled: 40 × 1.5 = 60 here, and 40 × 2 = 80 below.
                    Me.lblSearchWaterMark.Left = 60
                    Me.txtSearch.Left = 60

                    With Me.txtSearch
                        .Width -= 30
                        .Top -= 5
                    End With
                Case 2.0
                    Me.pnlSearch.BackgroundImage = My.Resources.search_bar_1000x80
                    _popupStaffClockSearch.pnlContainer.BackgroundImage = My.Resources.pop_up_box_1204x360
                    _popupStaffClockSearch.pbCheckIn.Image = My.Resources.btn_blue_300x90
                    _popupStaffClockSearch.pbCheckout.Image = My.Resources.btn_blue_300x90
                    _popupStaffClockSearch.pbStaffDetails.Image = My.Resources.btn_black_300x90
                    _popupStaffClockSearch.pbNavigateBack.Image = My.Resources.close_80x80

                    _popupStaffClockSearch.pnlCheckOut.Left = _popupStaffClockSearch.pnlButtons.Width - _popupStaffClockSearch.pnlCheckOut.Width - 10
                    'check in/ out button

                    Helper.CenterInFormVertical(Me.lblSearchWaterMark, Me.pnlSearch.ClientSize)
                    Me.lblSearchWaterMark.Left = 80
                    Me.txtSearch.Left = 80

                    With Me.txtSearch
                        .Width -= 50
                        .Top -= 10
                    End With
            End Select

            ' A single-line TextBox takes its height from its font, so the box is made multiline
            ' while the taller size and matching MinimumSize are set, then switched back.
            Me.txtSearch.Multiline = True
            Me.txtSearch.MinimumSize = New Size(Me.txtSearch.Width, Me.txtSearch.Height + 5)
            Me.txtSearch.Size = New Size(Me.txtSearch.Width, Me.txtSearch.Height + 5)
            Me.txtSearch.Multiline = False

            Me.pnlSearch.Top = Me.lblDateTime.Bottom + 5

            Me.pnlNavigateBack.Left = Me.pnlContainer.Width - Me.pnlNavigateBack.Width - 10
            Me.pbNavigateBack.Left = Me.pnlNavigateBack.Left - Me.pbNavigateBack.Width

            ' The list fills the rest of the container below whichever element is on top, with a
            ' 15 px margin; the back button lines up with that element.
            If pnlSearch.Visible Then
                lvwHosts.Top = Me.pnlSearch.Bottom + 5
                lvwHosts.Height = Me.pnlContainer.Height - pnlSearch.Top - pnlSearch.Height - 15

                Me.pbNavigateBack.Top = Me.pnlSearch.Top
            Else
                lvwHosts.Top = Me.lblDateTime.Bottom + 5
                lvwHosts.Height = Me.pnlContainer.Height - Me.lblDateTime.Top - Me.lblDateTime.Height - 15
                Me.pbNavigateBack.Top = Me.lblDateTime.Top
            End If

            Me.pnlNavigateBack.Top = Me.pbNavigateBack.Top

            Me.pbNavigateBack.BringToFront()
            Me.pnlNavigateBack.BringToFront()

            'alphabetic search
            Me.pnlAlphabeticSearch.Top = Me.lvwHosts.Top
            Me.pnlAlphabeticSearch.Height = Me.lvwHosts.Height

            'popup
            _popupStaffClockSearch.pnlStaffDetails.Visible = _localSettings.ActivateStaffDetailsAtKiosk
            ' Height is an Integer, so the scaled Single is rounded on assignment; for example, 40
            ' × 1.5 = 60.
            _popupStaffClockSearch.lblHostName.Height *= _windowsSizeFactor
            ' The gap is 35 px scaled; CInt rounds half to even, so at 1.5 the gap is 52 (52.5
            ' rounds down) and at 2.0 it is 70.
            _popupStaffClockSearch.pnlButtons.Top = _popupStaffClockSearch.lblHostName.Bottom + CInt(35 * _windowsSizeFactor)
            _popupStaffClockSearch.pnlStaffDetails.Top = _popupStaffClockSearch.pnlButtons.Bottom + CInt(35 * _windowsSizeFactor)

            Helper.CenterInFormHorizontal(_popupStaffClockSearch.pnlButtons, _popupStaffClockSearch.ClientSize)
            Helper.CenterInFormHorizontal(_popupStaffClockSearch.pnlStaffDetails, _popupStaffClockSearch.ClientSize)

        End With
    End Sub

    ''' <summary>
    ''' Texts come from the language's named elements; the back link's width follows its text, so
    ''' the back panel is resized and right-aligned 10 px from the container edge, with the arrow
    ''' placed directly to its left.
    ''' </summary>
    Public Sub SetLanguage(langauge As BusinessObjects.VisitorLanguage)
        _langauge = langauge
        Me.lnkNavigateBack.Text = langauge.GetElementValue("BackButton")
        Me.lblPressNameToSignIn.Text = langauge.GetElementValue("StaffPressNameToSignIn")
        Me.lblSearchWaterMark.Text = langauge.GetElementValue("StaffListSearch")
        _popupStaffClockSearch.SetLanguage(langauge)
        pnlNavigateBack.Width = lnkNavigateBack.Width
        pnlNavigateBack.Left = pnlContainer.Width - pnlNavigateBack.Width - 10
        pbNavigateBack.Left = pnlNavigateBack.Left - pbNavigateBack.Width


    End Sub

    ''' <summary>
    ''' Order matters: _staffClock is stored before anything can call it, ClearUI hides the popup
    ''' and empties the search text, the hosts are reloaded before the list view is built from them,
    ''' and SetFirstChar runs after CreateAlphabeticSearch because it highlights labels that must
    ''' already exist.
    ''' </summary>
    Public Sub ShowMe(langauge As BusinessObjects.VisitorLanguage, staffClock As StaffClockUI)
        _langauge = langauge
        _staffClock = staffClock
        SetLanguage(langauge)

        Me.lblSearchWaterMark.Visible = True
        Me.pnlContainer.Visible = True
        Me.lblPressNameToSignIn.Visible = True
        ClearUI()
        LoadHostList()
        CreateEmployeeListView(_hostlist)
        CreateAlphabeticSearch()
        SetFirstChar()
        Me.Visible = True
        Me.BringToFront()
    End Sub

    Private Sub LoadHostList()
        Dim options As New IHostServices.GetListOptions()
        Dim serviceGetList = New BsHostGetList(options)
        serviceGetList.Execute()
        ' Sorts with a culture-independent, case-insensitive comparison, so lower- and upper-case
        ' names interleave.
        _hostlist = serviceGetList.Result.OrderBy(Function(h) h.FullName, StringComparer.OrdinalIgnoreCase).ToList
    End Sub

    Private Sub ClearUI()
        _popupStaffClockSearch.Visible = False
        ' Emptying non-empty text raises TextChanged, which rebuilds the list from _hostlist.
        txtSearch.Text = String.Empty
    End Sub

    ''' <summary>
    ''' This is a case-insensitive substring filter over the full list: typing "an" keeps every name
    ''' containing "an", "AN" or "An". Blank or whitespace-only input restores the full list. The
    ''' blank check trims, but the filter uses the text as typed, so surrounding spaces must match
    ''' too. Focus goes back to the box so typing can continue.
    ''' </summary>
    Private Sub txtSearch_TextChanged(sender As Object, e As EventArgs)
        Dim lst As List(Of Host)
        If txtSearch.Text.Trim() <> String.Empty Then
            lst = (From h In _hostlist
                   Where h.FullName.ToLower().Contains(txtSearch.Text.ToLower())).ToList
            CreateEmployeeListView(lst)
        Else
            CreateEmployeeListView(_hostlist)
        End If

        SetFirstChar()
        txtSearch.Select()
    End Sub

    ''' <summary>
    ''' Enter is swallowed; filtering runs only on text changes.
    ''' </summary>
    Private Sub txtSearch_KeyDown(sender As Object, e As KeyEventArgs)
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
        End If
    End Sub

    ''' <summary>
    ''' Only the first 1000 entries of the given list are shown; since the lists passed in are
    ''' already sorted, these are the first 1000 names. Blank names are skipped and not counted, so
    ''' _dictionary indices line up with list view positions. The new image list replaces the old
    ''' one, which is then disposed.
    ''' </summary>
    Private Sub CreateEmployeeListView(ByVal hostList As List(Of Host))
        Dim tempHostlist As List(Of Host) = hostList.Take(1000).OrderBy(Function(h) h.FullName, StringComparer.OrdinalIgnoreCase).ToList
        _dictionary = New Dictionary(Of String, Integer)
        Dim tempLetter As String = String.Empty

        Dim index = 0
        lvwHosts.BeginUpdate()
        ' The sorter is cleared so items keep the insertion order that the _dictionary indices
        ' refer to.
        lvwHosts.ListViewItemSorter = Nothing
        lvwHosts.Items.Clear()
        Dim imageList As New ImageList
        imageList.ColorDepth = ColorDepth.Depth32Bit

        Select Case _windowsSizeFactor
            Case 1

                imageList.ImageSize = New Size(20, 20)
                imageList.Images.Add(My.Resources.arrow_20x20)
            Case 1.5

                imageList.ImageSize = New Size(30, 30)
                imageList.Images.Add(My.Resources.arrow_30x30)

            Case 2.0
                imageList.ImageSize = New Size(40, 40)
                imageList.Images.Add(My.Resources.arrow_40x40)
        End Select

        ' This leaves room for the letter strip so names do not run under it.
        lvwHosts.Columns(0).Width = lvwHosts.ClientSize.Width - pnlAlphabeticSearch.Width

        lvwHosts.HeaderStyle = ColumnHeaderStyle.None

        For Each host In tempHostlist
            'Searching here Host name here
            If Not String.IsNullOrEmpty(host.FullName.Trim) Then
                Dim listViewItem As New HostListViewItem(host)
                ' Index 0 is the arrow added above; for a factor other than 1, 1.5 or 2 the image
                ' list is empty and no arrow shows.
                listViewItem.ImageIndex = 0
                lvwHosts.Items.Add(listViewItem)
                Dim firstLetter As String = host.FullName.Substring(0, 1).ToUpper
                ' Only the first index of each letter is recorded; this relies on the sort keeping
                ' equal first letters together, since Dictionary.Add throws on a repeated key.
                If tempLetter <> firstLetter Then
                    _dictionary.Add(firstLetter, index)
                    tempLetter = firstLetter
                End If
                index += 1
            End If
        Next
        Dim oldImageList As ImageList = lvwHosts.SmallImageList
        lvwHosts.SmallImageList = imageList
        If oldImageList IsNot Nothing AndAlso oldImageList IsNot imageList Then oldImageList.Dispose()
        lvwHosts.EndUpdate()
    End Sub

    ''' <summary>
    ''' Starts at the form's font size scaled by the factor and lowers it one point at a time until
    ''' a single line of sample text measures no taller than maxHeight; for example, a 12 pt form
    ''' font at factor 1.5 starts at 18 pt.
    ''' </summary>
    Private Function GetFont(ByVal maxHeight As Integer) As Font
        Dim fontsize As Single = Me.Font.Size * _windowsSizeFactor
        Dim lbl = New Label
        lbl.Font = New Font("Arial", fontsize, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        Dim x = TextRenderer.MeasureText("dummy", lbl.Font, New Size(Int32.MaxValue, Int32.MaxValue), TextFormatFlags.SingleLine)

        While x.Height > maxHeight
            fontsize -= 1
            lbl.Font = New Font("Arial", fontsize, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
            x = TextRenderer.MeasureText("dummy", lbl.Font, New Size(Int32.MaxValue, Int32.MaxValue), TextFormatFlags.SingleLine)
        End While

        Return New Font("Arial", fontsize, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))


    End Function

    ''' <summary>
    ''' Builds one label per letter, 26 Latin plus Å, Ä and Ö, each 1/29 of the strip height rounded
    ''' down: a 580 px strip gives 20 px labels. Each label's Name is its letter, which SetFirstChar
    ''' matches against the first listed name.
    ''' </summary>
    Private Sub CreateAlphabeticSearch()
        pnlAlphabeticSearch.Controls.Clear()
        Dim top As Integer = 0
        Dim alphabets As String = "ABCDEFGHIJKLMNOPQRSTUVWXYZÅÄÖ"
        Dim height As Integer = CInt(Math.Floor(pnlAlphabeticSearch.Height / alphabets.Length))
        Dim font = GetFont(height)
        For Each alpha As Char In alphabets
            Dim lbl = New Label
            lbl.Name = alpha
            lbl.AutoSize = False
            lbl.ForeColor = Color.DimGray
            lbl.Height = height
            lbl.Width = pnlAlphabeticSearch.Width
            lbl.Top = top
            lbl.Font = font
            lbl.TextAlign = ContentAlignment.MiddleCenter

            lbl.Text = alpha.ToString
            pnlAlphabeticSearch.Controls.Add(lbl)
            top += lbl.Height
            AddHandler lbl.Click, AddressOf lblSetScroll_Click
        Next
    End Sub

    ''' <summary>
    ''' Recomputes label sizes from the current strip height and resets every label to the plain
    ''' white style, removing any highlight.
    ''' </summary>
    Private Sub ResizeAlphabeticSearch()

        Dim top As Integer = 0
        Dim height As Integer = CInt(Math.Floor(pnlAlphabeticSearch.Height / pnlAlphabeticSearch.Controls.Count))
        Dim font = GetFont(height)
        For Each lbl As Label In pnlAlphabeticSearch.Controls
            lbl.ForeColor = Color.DimGray
            lbl.Height = height
            lbl.Width = pnlAlphabeticSearch.Width
            lbl.Top = top
            lbl.Font = font
            lbl.TextAlign = ContentAlignment.MiddleCenter
            lbl.BackColor = Color.White
            lbl.ForeColor = Color.DimGray
            top += lbl.Height
        Next
    End Sub

    Private Function GetSelectedHost() As Host
        Dim selectedItems = lvwHosts.SelectedItems
        Dim selectedHost As Host

        If selectedItems.Count > 0 Then
            selectedHost = CType(selectedItems(0), HostListViewItem).Host
        Else
            selectedHost = Nothing
        End If

        Return selectedHost
    End Function

    ''' <summary>
    ''' Hides the on-screen keyboard, clears the letter highlight and passes the chosen host to
    ''' StaffClockUI.
    ''' </summary>
    Private Sub lvwHosts_Click(sender As Object, e As EventArgs)
        Dim selectedHost As Host = GetSelectedHost()
        If selectedHost IsNot Nothing Then
            Me.lblSearchWaterMark.Visible = True
            _staffClock.StaffClockUI_KeyboardShow(False)
            ResizeAlphabeticSearch()
            _staffClock.ShowStaffDetails(selectedHost)

        End If
    End Sub

    ''' <summary>
    ''' The click ends with the list filtered to names starting with that letter. First, a non-blank
    ''' text search is replaced by the full list so the _dictionary lookup scrolls within it, and
    ''' ClearUI empties the search text. The clicked label is highlighted after
    ''' ResizeAlphabeticSearch resets all labels, and no SetFirstChar follows, so that letter stays
    ''' marked.
    ''' </summary>
    Private Sub lblSetScroll_Click(ByVal sender As Object, ByVal e As EventArgs)

        'Clear Text Search
        If txtSearch.Text.Trim() <> String.Empty Then
            CreateEmployeeListView(_hostlist)
        End If

        Dim alp = CType(sender, Label)
        Dim index As Integer

        If _dictionary.TryGetValue(alp.Text.ToUpper(), index) Then
            lvwHosts.Items(index).EnsureVisible()
        End If

        ClearUI()
        If _localSettings.ShowSearchBoxAtKioskStaffModule Then

            lblSearchWaterMark.Visible = True
            _staffClock.StaffClockUI_KeyboardShow(False)
        End If
        ResizeAlphabeticSearch()

        Dim lbl = CType(sender, Label)
        lbl.Select()
        lbl.Font = New Font("Arial", lbl.Font.Size, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        lbl.BackColor = Color.DimGray
        lbl.ForeColor = Color.White

        ' This is a case-insensitive prefix match on the full list; the rebuild also refills
        ' _dictionary for the shorter list.
        Dim tempHostlist = (From h In _hostlist
                            Where h.FullName.ToLower().StartsWith(lbl.Text.ToLower())).ToList
        CreateEmployeeListView(tempHostlist)
    End Sub

    Private Sub pnlEmployeeList_Scroll(sender As Object, e As System.Windows.Forms.ScrollEventArgs)
        SetFirstChar()
    End Sub

    Private Sub pnlEmployeeList_MouseWheel(sender As Object, e As MouseEventArgs)
        SetFirstChar()
    End Sub

    ''' <summary>
    ''' Highlights the label for the first character of item 0, which is not necessarily the first
    ''' visible item, and resets every other label. A name starting with a character that has no
    ''' label, such as a space or a digit, leaves all labels plain.
    ''' </summary>
    Friend Sub SetFirstChar()
        If lvwHosts.Items.Count > 0 Then
            Dim firstItem = CType(lvwHosts.Items(0), HostListViewItem)
            If firstItem IsNot Nothing AndAlso Not (String.IsNullOrEmpty(firstItem.Host.FullName)) Then
                Dim alphabets As String = firstItem.Host.FullName.Substring(0, 1).ToUpper
                For Each c As Control In pnlAlphabeticSearch.Controls
                    If TypeOf (c) Is Label AndAlso c.Name = alphabets Then
                        Dim lbl = CType(c, Label)
                        lbl.Select()
                        lbl.Font = New Font("Arial", lbl.Font.Size, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
                        lbl.BackColor = Color.DimGray
                        lbl.ForeColor = Color.White
                    Else
                        Dim lbl = CType(c, Label)
                        lbl.Select()
                        lbl.Font = New Font("Arial", lbl.Font.Size, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
                        lbl.BackColor = Color.White
                        lbl.ForeColor = Color.DimGray
                    End If
                Next

            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs when the watermark or search bar is clicked or the box gets focus: it hides the
    ''' watermark, focuses the box, asks StaffClockUI to show the keyboard and clears the letter
    ''' highlight.
    ''' </summary>
    Private Sub SetSearchWaterMark(sender As Object, e As EventArgs)
        lblSearchWaterMark.Visible = False
        txtSearch.Select()
        _staffClock.StaffClockUI_KeyboardShow(True)
        ResizeAlphabeticSearch()
    End Sub

    Private Sub SetCurrentTime()
        ' Shows the day, abbreviated month and year, followed by the current culture's long time
        ' pattern.
        Me.lblDateTime.Text = DateTime.Now.ToString("dd MMM yyyy " & Globalization.CultureInfo.CurrentCulture.DateTimeFormat.LongTimePattern)
    End Sub

    Private Sub tmrTime_Tick(sender As Object, e As EventArgs) Handles tmrTime.Tick
        SetCurrentTime()
    End Sub

    Private Sub pbNavigateBack_Click(sender As Object, e As EventArgs) Handles pbNavigateBack.Click, lnkNavigateBack.Click
        _staffClock.NavigateBack()

    End Sub
    ''' <summary>
    ''' Keeps the Host with its row so a click can map back to it; the text is indented three spaces
    ''' to sit after the arrow image.
    ''' </summary>
    Private Class HostListViewItem
        Inherits ListViewItem
        Public Host As Host
        Public Sub New(item As Host)

            MyBase.New({"   " & item.FullName})
            Host = item
        End Sub
    End Class

End Class
