' Paints visit occasion rows, both as owner-drawn items of a WinForms ListView and as printed rows
' on a supplied Graphics. DrawListViewItem paints each row's background, focus frame and bottom
' grid line. DrawListViewSubItem and PrintRow send every cell to DrawPart, which insets the cell
' into a text box and picks a drawing method by column type. The fonts, brushes, newline text and
' row height are shared state that SetFont or SetFontpdf and SetWidth must set up before any
' painting. Most cell methods estimate text width at eight pixels per character and widen the
' column header when the estimate is larger, so columns grow as longer values are drawn.
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.Drawing
Imports System.ComponentModel
Imports System.Windows.Forms
Imports SolveZo.BusinessObjects
Imports Alnovik.ApplicationFramework
Imports SolveZo.Common
Imports Alnovik.BusinessServices

''' <summary>
''' One instance holds the fonts, brushes and row height that every row and cell draw reads, so it
''' is configured once and reused for all rows. _textFont is read by nearly every cell method, so a
''' font must be set before the first cell is drawn.
''' </summary>
Public Class VisitOccasionListViewRenderer

#Region "Class Fields and Constants"

    ''' <summary>
    ''' Selection fill, created in the constructor. Alpha 140 of 255 blends the colour with whatever
    ''' is already painted under the row.
    ''' </summary>
    Private _selectedBackBrush As SolidBrush
    ''' <summary>
    ''' Brush for the one-pixel line under each row. It is created by SetWidth and stays Nothing
    ''' until SetWidth gets a positive width, so DrawListViewItem needs SetWidth called first.
    ''' </summary>
    Private _lineBrush As Brush
    ''' <summary>
    ''' Font for all cell text. SetFont stores an enlarged copy of the given font, while SetFontpdf
    ''' stores the given font itself.
    ''' </summary>
    Private _textFont As Font
    ''' <summary>
    ''' Bold variant of the font passed to SetFont or SetFontpdf. It is disposed and recreated on
    ''' each of those calls, so this renderer owns it.
    ''' </summary>
    Private _boldFont As Font
    ''' <summary>
    ''' Brush for secondary text lines, such as the user and time line of a source cell. It is
    ''' WindowText at alpha 180, so that text reads dimmer than the main text.
    ''' </summary>
    Private _subLinesBrush As SolidBrush
    ''' <summary>
    ''' Row height from SetFont or SetFontpdf, or the value forced by SetRowHeight; whichever of
    ''' these runs last decides it.
    ''' </summary>
    Private _rowHeight As Integer

    ''' <summary>
    ''' Number of text lines a screen row is sized for; it multiplies the font height in SetFont.
    ''' </summary>
    Private Const ROW_COUNT As Integer = 3

    ''' <summary>
    ''' Gap between text lines. It is counted twice in the row height, once for each gap between
    ''' three lines.
    ''' </summary>
    Private Const LINE_SPACE As Integer = 3
    ''' <summary>
    ''' Left inset of cell text. It is also the X and Y offset of the small status icons drawn at a
    ''' cell's top left.
    ''' </summary>
    Private Const MARGIN_LEFT As Integer = 4
    ''' <summary>
    ''' Top inset of cell text. It is also the width and height of the 10 by 10 pixel icons and
    ''' bullets, so changing it resizes those images too.
    ''' </summary>
    Private Const MARGIN_TOP As Integer = 10

    ''' <summary>
    ''' Right inset; with MARGIN_LEFT it narrows the text box by 6 pixels. It also sets the status
    ''' dot's offset from the right edge of the photo area.
    ''' </summary>
    Private Const MARGIN_RIGHT As Integer = 2

    ''' <summary>
    ''' Negative value. Subtracting MARGIN_BOTTOM + MARGIN_TOP (−3) from the cell height makes the
    ''' text box 3 pixels taller than the cell, and the row height formula removes 13 pixels against
    ''' the 10 added for the top.
    ''' </summary>
    Private Const MARGIN_BOTTOM As Integer = -13

    ''' <summary>
    ''' Used two ways: as the per-character width estimate (8 pixels per character) behind each
    ''' cell's LengthInPixel, and as the gap between a visitor photo or status area and the text
    ''' that follows it.
    ''' </summary>
    Private Const IMAGE_TEXT_SPACE As Integer = 8
    Private Const MARGIN_BACKRECT_LEFT As Integer = 4


    ''' <summary>
    ''' The _PDF values feed only SetFontpdf's row height; the cell insets in DrawPart still use the
    ''' screen constants above.
    ''' </summary>
    Private Const ROW_COUNT_PDF As Integer = 3

    Private Const LINE_SPACE_PDF As Integer = 3
    Private Const MARGIN_LEFT_PDF As Integer = 4
    Private Const MARGIN_TOP_PDF As Integer = 3

    Private Const MARGIN_RIGHT_PDF As Integer = 2

    ''' <summary>
    ''' Positive, unlike the screen bottom margin, so a PDF row is the font height times 3 plus 11
    ''' pixels.
    ''' </summary>
    Private Const MARGIN_BOTTOM_PDF As Integer = 2

    Private Const IMAGE_TEXT_SPACE_PDF As Integer = 8
    Private Const MARGIN_BACKRECT_LEFT_PDF As Integer = 4


    Public IsEmergeingReport As Boolean = False
    ''' <summary>
    ''' Creates only the colour brushes. Fonts, the line brush and the row height stay unset until
    ''' SetFont or SetFontpdf and SetWidth are called.
    ''' </summary>
    Public Sub New()
        ' Field initializers run before this body, so NL ends up as the platform newline even
        ' though its declaration below starts it empty.
        NL = Environment.NewLine
        ' Wraps the RGB selection colour at alpha 140 for a translucent fill.
        _selectedBackBrush = New SolidBrush(Color.FromArgb(140, Color.FromArgb(143, 177, 188)))

        Dim _subLinesColor As Color = Color.FromArgb(180, SystemColors.WindowText)

        _subLinesBrush = New SolidBrush(_subLinesColor)

    End Sub

    ''' <summary>
    ''' Rebuilds the bottom grid line brush for a given width. The gradient runs across exactly this
    ''' width, so the value should follow the list's width.
    ''' </summary>
    Public Sub SetWidth(ByVal marginWidth As Integer)
        CreateLineBrush(marginWidth)
    End Sub
    ''' <summary>
    ''' Newline text that several cells append to the string they draw.
    ''' </summary>
    Dim NL As String = ""
    Private _visitoccasion As VisitOccasion
#End Region

#Region "CREATE BRUSHES"
    Private Sub CreateLineBrush(ByVal width As Integer)
        ' A gradient needs a non-empty rectangle, so zero or a negative width leaves the brush as
        ' Nothing instead of building one.
        If width > 0 Then
            ' Horizontal gradient, one pixel tall, from the scheme's grid line colour at X = 0 to
            ' the window colour at X = width.
            _lineBrush = New Drawing2D.LinearGradientBrush(New Rectangle(0, 0, width, 1) _
                                                        , CommonApplication.Singleton.ColorScheme.ListViewGridLineColor _
                                                        , SystemColors.Window _
                                                        , Drawing2D.LinearGradientMode.Horizontal)
        Else
            _lineBrush = Nothing
        End If
    End Sub
#End Region

#Region "SET RENDERER FONT"

    ''' <summary>
    ''' Exposes the height last computed by SetFont or SetFontpdf or set by SetRowHeight.
    ''' </summary>
    Public ReadOnly Property RowHeight() As Integer
        Get
            Return _rowHeight
        End Get
    End Property

    ''' <summary>
    ''' Overrides the computed height; a later SetFont or SetFontpdf call replaces it again.
    ''' </summary>
    Public Sub SetRowHeight(ByVal rowHeight As Integer)
        _rowHeight = rowHeight

    End Sub

    ''' <summary>
    ''' Sets the font used by the renderer
    ''' </summary>
    ''' <param name="newFont">The new font.</param>
    Public Sub SetFont(ByVal newFont As Font)

        _textFont = newFont
        ' The stored text font keeps the family and style but is three units larger than the given
        ' font, in that font's own unit.
        _textFont = New Font(newFont.FontFamily, newFont.Size + 3, newFont.Style)
        ' Row height comes from the given font, not the enlarged one. With a 16 pixel font height
        ' it is 16 × 3 + 2 × 3 − 13 + 10 = 51 pixels.
        _rowHeight = newFont.Height * ROW_COUNT + 2 * LINE_SPACE + MARGIN_BOTTOM + MARGIN_TOP

        ' The previous bold font is disposed before it is replaced, so no caller should keep using
        ' the old instance.
        If _boldFont IsNot Nothing Then _boldFont.Dispose()
        ' Bold is built from the given font, so it is three units smaller than _textFont.
        _boldFont = New Font(newFont, FontStyle.Bold)

    End Sub

    ''' <summary>
    ''' Setup for printed or PDF output. The font is used unchanged and the row height uses the _PDF
    ''' constants; with a 12 pixel font height that is 12 × 3 + 6 + 2 + 3 = 47 pixels.
    ''' </summary>
    Public Sub SetFontpdf(ByVal newFont As Font)

        ' Stores the caller's font object itself, so it has to stay undisposed for as long as this
        ' renderer draws with it.
        _textFont = newFont

        _rowHeight = newFont.Height * ROW_COUNT_PDF + 2 * LINE_SPACE_PDF + MARGIN_BOTTOM_PDF + MARGIN_TOP_PDF

        If _boldFont IsNot Nothing Then _boldFont.Dispose()
        _boldFont = New Font(newFont, FontStyle.Bold)

    End Sub

#End Region

#Region "PRINT Draws the listview item into the Graphics object given"

    ''' <summary>
    ''' Prints one row by scaling the list's current column widths to the row width on the page and
    ''' drawing each column's cell from left to right.
    ''' </summary>
    Public Sub PrintRow(ByVal row As VisitOccasionListViewPrintDoc.OccasionRow, ByVal listControl As VisitOccasionList, ByVal gfx As Graphics, ByVal rowBounds As Rectangle, ByVal resources As Common.ManagerResources)

        ' Sum of the on-screen column widths, the denominator for each column's share of the
        ' printed row.
        Dim totalWidth As Integer = 0
        For Each col As VisitOccasionListColumnManager.VisitOccasionColumnHeader In listControl.Columns
            totalWidth += col.Width
        Next


        Dim left As Integer = rowBounds.X

        ' Cells are laid out in the Columns collection's index order.
        For Each col As VisitOccasionListColumnManager.VisitOccasionColumnHeader In listControl.Columns

            ' VB's / operator does floating-point division, so shares keep their fractions.
            ' Columns 100 and 300 wide get shares 0.25 and 0.75, and an 800 pixel row gives cells
            ' 200 and 600 pixels wide.
            Dim ratio As Double = col.Width / totalWidth * 1.0
            ' CInt rounds to the nearest integer, so the printed cell widths can add up to a few
            ' pixels more or less than the row width.
            Dim newWidth As Integer = CInt(ratio * rowBounds.Width)
            Dim bounds As Rectangle = New Rectangle(left, rowBounds.Y, newWidth, rowBounds.Height)

            ' No placeholder photo is wanted in print. DrawPart may widen the column header; this
            ' row's shares are already fixed by then, so a widening only changes the scaling of
            ' later rows.
            DrawPart(col, col.ColumnType, row.Occasion, bounds, gfx, resources, False)

            ' The next cell starts where this one ends, so printed cells never overlap.
            left += newWidth
        Next


    End Sub
#End Region

#Region "DrawListViewItem Draws the entire background of the item"

    ''' <summary>
    ''' Paints the row background, focus frame and bottom grid line. The cells are painted
    ''' separately by DrawListViewSubItem.
    ''' </summary>
    Public Sub DrawListViewItem(ByVal e As DrawListViewItemEventArgs)
        ' Tells the ListView to skip its own item drawing, because everything is painted here.
        e.DrawDefault = False

        'Determine the background rectangle
        Dim bounds As Rectangle = e.Bounds
        ' DrawRectangle with a 1 pixel pen covers width + 1 by height + 1 pixels. Shrinking by 1
        ' in width keeps the frame inside the item, and shrinking by 2 in height puts the frame's
        ' bottom edge at Bottom − 2, just above the grid line at Bottom − 1.
        bounds.Height = bounds.Height - 2
        bounds.Width = bounds.Width - 1

        Dim colorScheme As VisualColorScheme = CommonApplication.Singleton.ColorScheme

        'Draw the background
        If (e.State And ListViewItemStates.Selected) <> 0 Then
            'Draw selected background
            e.Graphics.FillRectangle(_selectedBackBrush, bounds)

        Else
            'Draw unselected background
            e.Graphics.FillRectangle(SystemBrushes.Window, bounds)

        End If

        ' Draw a focus rectangle if the item has the focus

        If (e.State And ListViewItemStates.Focused) <> 0 Then
            ' A new pen is made for each focused item and disposed when the Using block ends.
            Using focusPen As New Pen(colorScheme.ListViewFocusRectBorderColor)
                e.Graphics.DrawRectangle(focusPen, bounds)

            End Using
        End If

        Using _
            bottomBorderPen As _
                New Pen(colorScheme.ListViewGridLineColor)

            ' The line starts at X = 0, where the SetWidth gradient also starts. _lineBrush must
            ' be non-Nothing here, so SetWidth with a positive width has to run before any item is
            ' drawn.
            e.Graphics.FillRectangle( _
                _lineBrush _
                , New Rectangle(0, e.Bounds.Bottom - 1, e.Bounds.Width, 1))

        End Using


    End Sub

#End Region

#Region "DrawListViewSubItem Draws the individual subitem"

    ''' <summary>
    ''' Owner-draw handler for one cell. The column must be a VisitOccasionColumnHeader and the item
    ''' an OccasionListViewReportItem, or the CType casts throw InvalidCastException.
    ''' </summary>
    Public Sub DrawListViewSubItem(ByVal e As DrawListViewSubItemEventArgs)
        Dim col As VisitOccasionListColumnManager.VisitOccasionColumnHeader = CType(e.Item.ListView.Columns(e.ColumnIndex), VisitOccasionListColumnManager.VisitOccasionColumnHeader)
        Dim occasion As VisitOccasion = CType(e.Item, VisitOccasionListViewControl.OccasionListViewReportItem).Occasion
        ' No resources are passed, so the today and yesterday words come from the running Manager
        ' application or are empty. The placeholder photo is allowed on screen.
        DrawPart(col, col.ColumnType, occasion, e.Bounds, e.Graphics, Nothing, True)
    End Sub

#End Region

#Region "PART DRAW METHODS"

    ''' <summary>
    ''' Login time cell: a green triangle at the cell's top left when there is text, with the text
    ''' to its right. The size-and-widen steps here recur in most cell methods below.
    ''' </summary>
    Private Sub DrawPartTimeIn(ByRef col As VisitOccasionListColumnManager.VisitOccasionColumnHeader, ByVal occasion As VisitOccasion, ByVal textbounds As Rectangle, ByVal bounds As Rectangle, ByVal gfx As Graphics, ByVal resources As Common.ManagerResources)
        Dim textToDraw As String = String.Empty
        ' The localized words for today and yesterday are handed to the NullableDate formatter.
        textToDraw = occasion.LoginTime.ToString(GetTodayText(resources), GetYesterdayText(resources))

        If Not String.IsNullOrEmpty(textToDraw) Then
            ' The icon sits at (X + 4, Y + 4) of the full cell and is 10 by 10 pixels, reusing
            ' MARGIN_LEFT and MARGIN_TOP as its offset and size.
            gfx.DrawImage(My.Resources.bullet_triangle_green, New Rectangle(bounds.X + MARGIN_LEFT, bounds.Y + MARGIN_LEFT, MARGIN_TOP, MARGIN_TOP))

        End If


        ' Moves the text 12 pixels right, the icon's 10 plus 2, so it clears the icon. The shift
        ' is applied even when no icon was drawn.
        textbounds.X = textbounds.X + MARGIN_TOP + 2
        Dim searchFontPointSize As Single
        searchFontPointSize = _textFont.SizeInPoints
        Dim searchFontPixelSize As Integer = CInt(searchFontPointSize * gfx.DpiX / 72.0)

        Dim searchLength As Integer = CInt(CStr(textToDraw.Length) & NL)
        Dim LengthInPixel As Integer = IMAGE_TEXT_SPACE * (searchLength)

        ' The text box is as wide as the estimate or the column, whichever is larger, so short
        ' text gets the full column and long text runs past it.
        textbounds.Width = LengthInPixel
        If LengthInPixel < col.Width Then : textbounds.Width = col.Width
        End If


        ' DrawString lays the text out inside textbounds, wrapping onto further lines when it does
        ' not fit the box's width.
        gfx.DrawString(textToDraw + NL, _textFont, SystemBrushes.WindowText, textbounds)

        ' The column is widened after drawing and never narrowed, so one long value grows the
        ' header for all later rows. The header is a ColumnHeader, so the list shows the new
        ' width.
        If col.Width < LengthInPixel Then
            col.Width = LengthInPixel
        End If


    End Sub


    ''' <summary>
    ''' Logout time cell with a red left-pointing triangle. Text exists only when the visitor is not
    ''' logged in or is on lunch; a logged-in visitor who is not on lunch gets an empty cell with no
    ''' icon.
    ''' </summary>
    Private Sub DrawPartTimeOut(ByRef col As VisitOccasionListColumnManager.VisitOccasionColumnHeader, ByVal occasion As VisitOccasion, ByVal textbounds As Rectangle, ByVal bounds As Rectangle, ByVal gfx As Graphics, ByVal resources As Common.ManagerResources)
        Dim textToDraw As String = String.Empty
        If Not occasion.IsLogedIn OrElse occasion.OnLunch Then : textToDraw = occasion.LogoutTime.ToString(GetTodayText(resources), GetYesterdayText(resources))
        End If

        If Not String.IsNullOrEmpty(textToDraw) Then
            gfx.DrawImage(My.Resources.bullet_triangle_red_left, New Rectangle(bounds.X + MARGIN_LEFT, bounds.Y + MARGIN_LEFT, MARGIN_TOP, MARGIN_TOP))

        End If

        textbounds.X = textbounds.X + MARGIN_TOP + 2
        Dim searchFontPointSize As Single
        searchFontPointSize = _textFont.SizeInPoints
        Dim searchFontPixelSize As Integer = CInt(searchFontPointSize * gfx.DpiX / 72.0)

        ' Example: a 10 character time estimates 80 pixels. An empty text estimates 0, so the box
        ' takes the column width and the column is left as it is.
        Dim searchLength As Integer = textToDraw.Length
        Dim LengthInPixel As Integer = IMAGE_TEXT_SPACE * (searchLength)

        textbounds.Width = LengthInPixel
        If LengthInPixel < col.Width Then : textbounds.Width = col.Width
        End If

        gfx.DrawString(textToDraw + NL, _textFont, SystemBrushes.WindowText, textbounds)

        If col.Width < LengthInPixel Then
            col.Width = LengthInPixel
        End If


    End Sub

    ''' <summary>
    ''' Date cell from a plain Date value. This format never yields an empty string, so the green
    ''' icon is always drawn.
    ''' </summary>
    Private Sub DrawPartDate(ByRef col As VisitOccasionListColumnManager.VisitOccasionColumnHeader, ByVal datetime As Date, ByVal textbounds As Rectangle, ByVal bounds As Rectangle, ByVal gfx As Graphics, ByVal resources As Common.ManagerResources)
        Dim textToDraw As String = String.Empty
        ' Day and month names follow the current culture. An English Monday in March gives a 13
        ' character text such as Mon, March 04, estimated at 104 pixels.
        textToDraw = datetime.ToString("ddd, MMMM dd")

        If Not String.IsNullOrEmpty(textToDraw) Then
            gfx.DrawImage(My.Resources.bullet_triangle_green, New Rectangle(bounds.X + MARGIN_LEFT, bounds.Y + MARGIN_LEFT, MARGIN_TOP, MARGIN_TOP))

        End If

        textbounds.X = textbounds.X + MARGIN_TOP + 2
        Dim searchFontPointSize As Single
        searchFontPointSize = _textFont.SizeInPoints
        Dim searchFontPixelSize As Integer = CInt(searchFontPointSize * gfx.DpiX / 72.0)

        Dim searchLength As Integer = textToDraw.Length
        Dim LengthInPixel As Integer = IMAGE_TEXT_SPACE * (searchLength)

        textbounds.Width = LengthInPixel
        If LengthInPixel < col.Width Then : textbounds.Width = col.Width
        End If

        gfx.DrawString(textToDraw + NL, _textFont, SystemBrushes.WindowText, textbounds)

        If col.Width < LengthInPixel Then
            col.Width = LengthInPixel
        End If


    End Sub

    ''' <summary>
    ''' Time-of-day cell. An empty NullableDate gives empty text and no icon.
    ''' </summary>
    Private Sub DrawPartTime(ByRef col As VisitOccasionListColumnManager.VisitOccasionColumnHeader, ByVal datetime As NullableDate, ByVal textbounds As Rectangle, ByVal bounds As Rectangle, ByVal gfx As Graphics, ByVal resources As Common.ManagerResources)
        Dim textToDraw As String = String.Empty
        If datetime.HasValue Then
            ' HH is the 24-hour clock and tt is the culture's AM or PM designator, so 14:05 shows
            ' as 14:05 PM in an English culture.
            textToDraw = datetime.Value.ToString("HH:mm tt")
        End If

        If Not String.IsNullOrEmpty(textToDraw) Then
            gfx.DrawImage(My.Resources.bullet_triangle_green, New Rectangle(bounds.X + MARGIN_LEFT, bounds.Y + MARGIN_LEFT, MARGIN_TOP, MARGIN_TOP))

        End If


        textbounds.X = textbounds.X + MARGIN_TOP + 2
        Dim searchFontPointSize As Single
        searchFontPointSize = _textFont.SizeInPoints
        Dim searchFontPixelSize As Integer = CInt(searchFontPointSize * gfx.DpiX / 72.0)

        Dim searchLength As Integer = textToDraw.Length
        Dim LengthInPixel As Integer = IMAGE_TEXT_SPACE * (searchLength)

        textbounds.Width = LengthInPixel
        If LengthInPixel < col.Width Then : textbounds.Width = col.Width
        End If

        gfx.DrawString(textToDraw + NL, _textFont, SystemBrushes.WindowText, textbounds)

        If col.Width < LengthInPixel Then
            col.Width = LengthInPixel
        End If


    End Sub

    ''' <summary>
    ''' Duration cell from login to logout. Both times are needed; otherwise the cell stays empty
    ''' and no icon is drawn.
    ''' </summary>
    Private Sub DrawPartDuration(ByRef col As VisitOccasionListColumnManager.VisitOccasionColumnHeader, ByVal occasion As VisitOccasion, ByVal textbounds As Rectangle, ByVal bounds As Rectangle, ByVal gfx As Graphics, ByVal resources As Common.ManagerResources)
        Dim textToDraw As String = String.Empty
        If occasion.LoginTime.HasValue AndAlso occasion.LogoutTime.HasValue Then
            Dim tspan As TimeSpan = occasion.LogoutTime.Value - occasion.LoginTime.Value
            ' Whole days are folded into the hours, as in the list's total duration, and the
            ' minutes take two digits. So 1 h 5 min shows as 1:05 and 26 h 30 min as 26:30.
            ' A logout before the login gives negative parts such as -1:-30.
            textToDraw = tspan.Hours + tspan.Days * 24 & ":" & tspan.Minutes.ToString("00")
        End If

        If Not String.IsNullOrEmpty(textToDraw) Then
            gfx.DrawImage(My.Resources.bullet_triangle_green, New Rectangle(bounds.X + MARGIN_LEFT, bounds.Y + MARGIN_LEFT, MARGIN_TOP, MARGIN_TOP))

        End If


        textbounds.X = textbounds.X + MARGIN_TOP + 2
        Dim searchFontPointSize As Single
        searchFontPointSize = _textFont.SizeInPoints
        Dim searchFontPixelSize As Integer = CInt(searchFontPointSize * gfx.DpiX / 72.0)

        Dim searchLength As Integer = occasion.Visitor.FullName.Length
        Dim LengthInPixel As Integer = IMAGE_TEXT_SPACE * (searchLength)

        textbounds.Width = LengthInPixel
        If LengthInPixel < col.Width Then : textbounds.Width = col.Width
        End If

        gfx.DrawString(textToDraw + NL, _textFont, SystemBrushes.WindowText, textbounds)

        If col.Width < LengthInPixel Then
            col.Width = LengthInPixel
        End If


    End Sub

    ''' <summary>
    ''' One method for many visitor fields. The caption string picks the field and must exactly
    ''' match the literal that DrawPart passes, or nothing is drawn. These cells have no icon and no
    ''' 12 pixel shift, and some add fixed padding to the width estimate.
    ''' </summary>
    Private Sub DrawPartVisitorsDetail(ByRef col As VisitOccasionListColumnManager.VisitOccasionColumnHeader, ByVal occasion As VisitOccasion, ByVal textbounds As Rectangle, ByVal bounds As Rectangle, ByVal gfx As Graphics, ByVal ColumnCaption As String)

        If ColumnCaption = "VisitorCompany" Then

            Dim searchFontPointSize As Single
            searchFontPointSize = _textFont.SizeInPoints
            Dim searchFontPixelSize As Integer = CInt(searchFontPointSize * gfx.DpiX / 72.0)

            Dim searchLength As Integer = occasion.Visitor.Company.Length
            ' Company pads the estimate by 50 pixels, so a 10 character company estimates 8 × 10 +
            ' 50 = 130 pixels.
            Dim LengthInPixel As Integer = IMAGE_TEXT_SPACE * (searchLength) + 50

            textbounds.Width = LengthInPixel
            If LengthInPixel < col.Width Then : textbounds.Width = col.Width
            End If

            gfx.DrawString(occasion.Visitor.Company, _textFont, SystemBrushes.WindowText, textbounds)

            If col.Width < LengthInPixel Then
                col.Width = LengthInPixel
            End If

        ElseIf ColumnCaption = "VisitorsEmail" Then

            Dim searchFontPointSize As Single
            searchFontPointSize = _textFont.SizeInPoints
            Dim searchFontPixelSize As Integer = CInt(searchFontPointSize * gfx.DpiX / 72.0)

            Dim searchLength As Integer = occasion.Visitor.Email.Length
            ' Email pads the estimate by 30 pixels, so a 20 character address estimates 190.
            Dim LengthInPixel As Integer = IMAGE_TEXT_SPACE * (searchLength) + 30

            textbounds.Width = LengthInPixel
            If LengthInPixel < col.Width Then : textbounds.Width = col.Width
            End If

            gfx.DrawString(occasion.Visitor.Email, _textFont, SystemBrushes.WindowText, textbounds)

            If col.Width < LengthInPixel Then
                col.Width = LengthInPixel
            End If

        ElseIf ColumnCaption = "VisitorsPhone" Then


            Dim searchFontPointSize As Single
            searchFontPointSize = _textFont.SizeInPoints
            Dim searchFontPixelSize As Integer = CInt(searchFontPointSize * gfx.DpiX / 72.0)

            Dim searchLength As Integer = occasion.Visitor.Phone.Length
            Dim LengthInPixel As Integer = IMAGE_TEXT_SPACE * (searchLength)

            textbounds.Width = LengthInPixel
            If LengthInPixel < col.Width Then : textbounds.Width = col.Width
            End If

            gfx.DrawString(occasion.Visitor.Phone, _textFont, SystemBrushes.WindowText, textbounds)

            If col.Width < LengthInPixel Then
                col.Width = LengthInPixel
            End If
        ElseIf ColumnCaption = "VisitorsLocation" Then


            Dim searchFontPointSize As Single
            searchFontPointSize = _textFont.SizeInPoints
            Dim searchFontPixelSize As Integer = CInt(searchFontPointSize * gfx.DpiX / 72.0)

            Dim searchLength As Integer = occasion.Visitor.Location.Length
            Dim LengthInPixel As Integer = IMAGE_TEXT_SPACE * (searchLength)

            textbounds.Width = LengthInPixel
            If LengthInPixel < col.Width Then : textbounds.Width = col.Width
            End If

            gfx.DrawString(occasion.Visitor.Location, _textFont, SystemBrushes.WindowText, textbounds)

            If col.Width < LengthInPixel Then
                col.Width = LengthInPixel
            End If

        ElseIf ColumnCaption = "VisitorsDepartment" Then

            Dim searchFontPointSize As Single
            searchFontPointSize = _textFont.SizeInPoints
            Dim searchFontPixelSize As Integer = CInt(searchFontPointSize * gfx.DpiX / 72.0)

            Dim searchLength As Integer = occasion.Visitor.Department.Length
            Dim LengthInPixel As Integer = IMAGE_TEXT_SPACE * (searchLength)

            textbounds.Width = LengthInPixel
            If LengthInPixel < col.Width Then : textbounds.Width = col.Width
            End If

            gfx.DrawString(occasion.Visitor.Department, _textFont, SystemBrushes.WindowText, textbounds)

            If col.Width < LengthInPixel Then
                col.Width = LengthInPixel
            End If

        ElseIf ColumnCaption = "VisitorsCellPhone" Then

            Dim searchFontPointSize As Single
            searchFontPointSize = _textFont.SizeInPoints
            Dim searchFontPixelSize As Integer = CInt(searchFontPointSize * gfx.DpiX / 72.0)

            Dim searchLength As Integer = occasion.Visitor.CellPhone.Length
            ' Cell phone pads the estimate by 15 pixels.
            Dim LengthInPixel As Integer = IMAGE_TEXT_SPACE * (searchLength) + 15

            textbounds.Width = LengthInPixel
            If LengthInPixel < col.Width Then : textbounds.Width = col.Width
            End If

            gfx.DrawString(occasion.Visitor.CellPhone, _textFont, SystemBrushes.WindowText, textbounds)

            If col.Width < LengthInPixel Then
                col.Width = LengthInPixel
            End If

        ElseIf ColumnCaption = "VisitorsDescription" Then


            Dim searchFontPointSize As Single
            searchFontPointSize = _textFont.SizeInPoints
            Dim searchFontPixelSize As Integer = CInt(searchFontPointSize * gfx.DpiX / 72.0)

            Dim searchLength As Integer = occasion.Visitor.Description.Length
            Dim LengthInPixel As Integer = IMAGE_TEXT_SPACE * (searchLength)

            textbounds.Width = LengthInPixel
            If LengthInPixel < col.Width Then : textbounds.Width = col.Width
            End If

            gfx.DrawString(occasion.Visitor.Description, _textFont, SystemBrushes.WindowText, textbounds)

            If col.Width < LengthInPixel Then
                col.Width = LengthInPixel
            End If

        ElseIf ColumnCaption = "VisitorsWIFIUsername" Then

            Dim searchFontPointSize As Single
            searchFontPointSize = _textFont.SizeInPoints
            Dim searchFontPixelSize As Integer = CInt(searchFontPointSize * gfx.DpiX / 72.0)

            ' WIFI user name, WIFI password and EXT code are read from the occasion itself rather
            ' than from its visitor.
            Dim searchLength As Integer = occasion.WifiUserName.Length
            Dim LengthInPixel As Integer = IMAGE_TEXT_SPACE * (searchLength)

            textbounds.Width = LengthInPixel
            If LengthInPixel < col.Width Then : textbounds.Width = col.Width
            End If

            gfx.DrawString(occasion.WifiUserName, _textFont, SystemBrushes.WindowText, textbounds)

            If col.Width < LengthInPixel Then
                col.Width = LengthInPixel
            End If
        ElseIf ColumnCaption = "VisitorsEXTCode" Then

            Dim searchFontPointSize As Single
            searchFontPointSize = _textFont.SizeInPoints
            Dim searchFontPixelSize As Integer = CInt(searchFontPointSize * gfx.DpiX / 72.0)

            Dim searchLength As Integer = occasion.EXTCode.Length
            Dim LengthInPixel As Integer = IMAGE_TEXT_SPACE * (searchLength)

            textbounds.Width = LengthInPixel
            If LengthInPixel < col.Width Then : textbounds.Width = col.Width
            End If

            gfx.DrawString(occasion.EXTCode, _textFont, SystemBrushes.WindowText, textbounds)

            If col.Width < LengthInPixel Then
                col.Width = LengthInPixel
            End If
        ElseIf ColumnCaption = "VisitorsWIFIPassword" Then

            Dim searchFontPointSize As Single
            searchFontPointSize = _textFont.SizeInPoints
            Dim searchFontPixelSize As Integer = CInt(searchFontPointSize * gfx.DpiX / 72.0)

            Dim searchLength As Integer = occasion.WifiPassword.Length
            Dim LengthInPixel As Integer = IMAGE_TEXT_SPACE * (searchLength)

            textbounds.Width = LengthInPixel
            If LengthInPixel < col.Width Then : textbounds.Width = col.Width
            End If

            gfx.DrawString(occasion.WifiPassword, _textFont, SystemBrushes.WindowText, textbounds)

            If col.Width < LengthInPixel Then
                col.Width = LengthInPixel
            End If

        ElseIf ColumnCaption = "VisitorIdNumber" Then

            Dim searchFontPointSize As Single
            searchFontPointSize = _textFont.SizeInPoints
            Dim searchFontPixelSize As Integer = CInt(searchFontPointSize * gfx.DpiX / 72.0)

            Dim searchLength As Integer = occasion.Visitor.VisitorIDNumber.Length
            Dim LengthInPixel As Integer = IMAGE_TEXT_SPACE * (searchLength)

            textbounds.Width = LengthInPixel
            If LengthInPixel < col.Width Then : textbounds.Width = col.Width
            End If

            gfx.DrawString(occasion.Visitor.VisitorIDNumber, _textFont, SystemBrushes.WindowText, textbounds)

            If col.Width < LengthInPixel Then
                col.Width = LengthInPixel
            End If

        ElseIf ColumnCaption = "Citizenship" Then

            Dim searchFontPointSize As Single
            searchFontPointSize = _textFont.SizeInPoints
            Dim searchFontPixelSize As Integer = CInt(searchFontPointSize * gfx.DpiX / 72.0)

            Dim searchLength As Integer = occasion.Visitor.Citizenship.Length
            Dim LengthInPixel As Integer = IMAGE_TEXT_SPACE * (searchLength)

            textbounds.Width = LengthInPixel
            If LengthInPixel < col.Width Then : textbounds.Width = col.Width
            End If

            gfx.DrawString(occasion.Visitor.Citizenship, _textFont, SystemBrushes.WindowText, textbounds)

            If col.Width < LengthInPixel Then
                col.Width = LengthInPixel
            End If

        ElseIf ColumnCaption = "VisitorCarRegistrationNo" Then

            Dim searchFontPointSize As Single
            searchFontPointSize = _textFont.SizeInPoints
            Dim searchFontPixelSize As Integer = CInt(searchFontPointSize * gfx.DpiX / 72.0)

            Dim searchLength As Integer = occasion.Visitor.CarRegistrationNo.Length
            Dim LengthInPixel As Integer = IMAGE_TEXT_SPACE * (searchLength)

            textbounds.Width = LengthInPixel
            If LengthInPixel < col.Width Then : textbounds.Width = col.Width
            End If

            gfx.DrawString(occasion.Visitor.CarRegistrationNo, _textFont, SystemBrushes.WindowText, textbounds)

            If col.Width < LengthInPixel Then
                col.Width = LengthInPixel
            End If


        End If

    End Sub
    ''' <summary>
    ''' Valid-to cell. The blue icon needs both a text and a visitor who is logged in or on hold,
    ''' while the text itself is drawn in every state.
    ''' </summary>
    Private Sub DrawPartValidTo(ByRef col As VisitOccasionListColumnManager.VisitOccasionColumnHeader, ByVal occasion As VisitOccasion, ByVal textbounds As Rectangle, ByVal bounds As Rectangle, ByVal gfx As Graphics, ByVal resources As Common.ManagerResources)
        Dim textToDraw As String = String.Empty
        If occasion.ValidToTime.HasValue Then
            textToDraw = occasion.ValidToTime.ToString(GetTodayText(resources), GetYesterdayText(resources))

        End If


        If Not String.IsNullOrEmpty(textToDraw) And (occasion.IsLogedIn Or occasion.OnHold) Then
            gfx.DrawImage(My.Resources.bullet_triangle_blue, New Rectangle(bounds.X + MARGIN_LEFT, bounds.Y + MARGIN_LEFT, MARGIN_TOP, MARGIN_TOP))

        End If

        textbounds.X = textbounds.X + MARGIN_TOP + 2
        Dim searchFontPointSize As Single
        searchFontPointSize = _textFont.SizeInPoints
        Dim searchFontPixelSize As Integer = CInt(searchFontPointSize * gfx.DpiX / 72.0)

        Dim searchLength As Integer = textToDraw.Length
        Dim LengthInPixel As Integer = IMAGE_TEXT_SPACE * (searchLength)

        textbounds.Width = LengthInPixel
        If LengthInPixel < col.Width Then : textbounds.Width = col.Width
        End If

        ' Drawn without the trailing newline that the login and logout cells append.
        gfx.DrawString(textToDraw, _textFont, SystemBrushes.WindowText, textbounds)

        If col.Width < LengthInPixel Then
            col.Width = LengthInPixel
        End If

    End Sub
    ''' <summary>
    ''' Prebooked cell: text appears only for an occasion on hold that has a prebooked time.
    ''' </summary>
    Private Sub DrawPartPrebooked(ByRef col As VisitOccasionListColumnManager.VisitOccasionColumnHeader, ByVal occasion As VisitOccasion, ByVal textbounds As Rectangle, ByVal bounds As Rectangle, ByVal gfx As Graphics, ByVal resources As Common.ManagerResources)
        Dim textToDraw As String = String.Empty
        If occasion.OnHold Then
            If occasion.PrebookedTime.HasValue Then
                textToDraw = occasion.PrebookedTime.ToString(GetTodayText(resources), GetYesterdayText(resources))
            End If
        End If


        ' Text exists only when the occasion is on hold, so in this method the condition comes
        ' down to a non-empty text.
        If Not String.IsNullOrEmpty(textToDraw) And (occasion.IsLogedIn Or occasion.OnHold) Then
            gfx.DrawImage(My.Resources.bullet_triangle_blue, New Rectangle(bounds.X + MARGIN_LEFT, bounds.Y + MARGIN_LEFT, MARGIN_TOP, MARGIN_TOP))

        End If

        textbounds.X = textbounds.X + MARGIN_TOP + 2
        Dim searchFontPointSize As Single
        searchFontPointSize = _textFont.SizeInPoints
        Dim searchFontPixelSize As Integer = CInt(searchFontPointSize * gfx.DpiX / 72.0)

        Dim searchLength As Integer = occasion.Visitor.FullName.Length
        Dim LengthInPixel As Integer = IMAGE_TEXT_SPACE * (searchLength)

        textbounds.Width = LengthInPixel
        If LengthInPixel < col.Width Then : textbounds.Width = col.Width
        End If

        gfx.DrawString(textToDraw, _textFont, SystemBrushes.WindowText, textbounds)

        If col.Width < LengthInPixel Then
            col.Width = LengthInPixel
        End If

    End Sub

    ''' <summary>
    ''' Prebooked history cell. Unlike the prebooked cell, the text does not depend on the hold
    ''' state, but the icon still does.
    ''' </summary>
    Private Sub DrawPartPrebookedHistory(ByRef col As VisitOccasionListColumnManager.VisitOccasionColumnHeader, ByVal occasion As VisitOccasion, ByVal textbounds As Rectangle, ByVal bounds As Rectangle, ByVal gfx As Graphics, ByVal resources As Common.ManagerResources)
        Dim textToDraw As String = String.Empty

        If occasion.PrebookedHistory.HasValue Then
            textToDraw = occasion.PrebookedHistory.ToString(GetTodayText(resources), GetYesterdayText(resources))
        End If


        If Not String.IsNullOrEmpty(textToDraw) And (occasion.IsLogedIn Or occasion.OnHold) Then
            gfx.DrawImage(My.Resources.bullet_triangle_blue, New Rectangle(bounds.X + MARGIN_LEFT, bounds.Y + MARGIN_LEFT, MARGIN_TOP, MARGIN_TOP))

        End If

        textbounds.X = textbounds.X + MARGIN_TOP + 2
        Dim searchFontPointSize As Single
        searchFontPointSize = _textFont.SizeInPoints
        Dim searchFontPixelSize As Integer = CInt(searchFontPointSize * gfx.DpiX / 72.0)

        Dim searchLength As Integer = textToDraw.Length
        Dim LengthInPixel As Integer = IMAGE_TEXT_SPACE * (searchLength)

        textbounds.Width = LengthInPixel
        If LengthInPixel < col.Width Then : textbounds.Width = col.Width
        End If

        gfx.DrawString(textToDraw, _textFont, SystemBrushes.WindowText, textbounds)

        If col.Width < LengthInPixel Then
            col.Width = LengthInPixel
        End If

    End Sub


    ''' <summary>
    ''' Draws the already localized Yes or No word with 50 pixels of padding, so a 3 letter word
    ''' estimates 74 pixels.
    ''' </summary>
    Private Sub DrawPartIsBadgePrinted(ByRef col As VisitOccasionListColumnManager.VisitOccasionColumnHeader, ByVal udfValue As String, ByVal textbounds As Rectangle, ByVal bounds As Rectangle, ByVal gfx As Graphics)

        Dim searchFontPointSize As Single
        searchFontPointSize = _textFont.SizeInPoints
        Dim searchFontPixelSize As Integer = CInt(searchFontPointSize * gfx.DpiX / 72.0)

        Dim searchLength As Integer = udfValue.Length
        Dim LengthInPixel As Integer = IMAGE_TEXT_SPACE * (searchLength) + 50

        textbounds.Width = LengthInPixel
        If LengthInPixel < col.Width Then : textbounds.Width = col.Width
        End If

        gfx.DrawString(udfValue, _textFont, SystemBrushes.WindowText, textbounds)

        If col.Width < LengthInPixel Then
            col.Width = LengthInPixel
        End If



    End Sub

    ''' <summary>
    ''' Photo cell. A missing snapshot falls back to a greyed user icon only when drawThumbnailImage
    ''' is set. DrawListViewSubItem sets it and PrintRow does not, so a printed row leaves the cell
    ''' blank.
    ''' </summary>
    Private Sub DrawPartVisitor(ByVal occasion As VisitOccasion, ByVal textbounds As Rectangle, ByVal bounds As Rectangle, ByVal gfx As Graphics, ByVal drawThumbnailImage As Boolean)
        Dim noPhoto As Boolean = False

        Dim photo As Image = Nothing
        photo = occasion.ImageSnapshot

        If photo Is Nothing AndAlso drawThumbnailImage Then
            noPhoto = True
            photo = My.Resources.user_32_dis
        End If

        If photo IsNot Nothing Then
            ' The photo is 4 pixels shorter than the cell, 2 at the top and 2 at the bottom, and
            ' 6:5 wide. A 54 pixel cell gives a 50 by 60 photo at (X + 2, Y + 2).
            Dim heightPhoto As Integer = (bounds.Height - (2 * 2))
            Dim widthPhoto As Integer = CInt(heightPhoto * (6 / 5))

            textbounds.X = textbounds.X + IMAGE_TEXT_SPACE + widthPhoto
            textbounds.Width = textbounds.Width - (IMAGE_TEXT_SPACE + widthPhoto)

            Dim photoRect As New Rectangle(bounds.X + 2, bounds.Y + 2, widthPhoto, heightPhoto)

            ' The flag is True for a real snapshot and False for the placeholder icon.
            GraphicUtils.DrawPhotoImage(photo, photoRect, noPhoto = False, gfx)
        End If
    End Sub

    ''' <summary>
    ''' Visitor name cell with a coloured status dot instead of a photo. The dot area is the photo
    ''' width less 40: a 54 pixel cell gives 50 × 6 / 5 − 40 = 20 pixels, and the name starts 8 + 20
    ''' = 28 pixels further right.
    ''' </summary>
    Private Sub DrawPartVisitorWithOutPicture(ByRef col As VisitOccasionListColumnManager.VisitOccasionColumnHeader, ByVal occasion As VisitOccasion, ByVal textbounds As Rectangle, ByVal bounds As Rectangle, ByVal gfx As Graphics)
        Dim heightPhoto As Integer = (bounds.Height - (2 * 2))
        Dim widthPhoto As Integer = CInt((heightPhoto * (6 / 5)) - 40)

        textbounds.X = textbounds.X + IMAGE_TEXT_SPACE + widthPhoto
        textbounds.Width = textbounds.Width - (IMAGE_TEXT_SPACE + widthPhoto)

        Dim photoRect As New Rectangle(bounds.X + 2, bounds.Y + 2, widthPhoto, heightPhoto)


        ' The order decides overlapping states. A logged-in visitor not on hold is green even when
        ' on lunch. Yellow needs lunch without that. On hold gives orange with a prebooked time
        ' and red without one. Any other state draws no dot.
        If occasion.IsLogedIn AndAlso Not occasion.OnHold Then
            SetPictureStatus(gfx, photoRect, VisitPictureStatus.Green)

        ElseIf occasion.OnLunch Then
            SetPictureStatus(gfx, photoRect, VisitPictureStatus.Yellow)

        ElseIf occasion.OnHold Then
            If occasion.PrebookedTime.HasValue Then
                SetPictureStatus(gfx, photoRect, VisitPictureStatus.Orange)
            Else
                SetPictureStatus(gfx, photoRect, VisitPictureStatus.Red)
            End If


        End If


        Dim searchFontPointSize As Single
        searchFontPointSize = _textFont.SizeInPoints
        Dim searchFontPixelSize As Integer = CInt(searchFontPointSize * gfx.DpiX / 72.0)

        Dim searchLength As Integer = occasion.Visitor.FullName.Length
        ' The name estimate is padded by 20 pixels, so a 15 character name estimates 140.
        Dim LengthInPixel As Integer = IMAGE_TEXT_SPACE * (searchLength) + 20

        textbounds.Width = LengthInPixel
        If LengthInPixel < col.Width Then : textbounds.Width = col.Width
        End If

        gfx.DrawString(occasion.Visitor.FullName, _textFont, SystemBrushes.WindowText, textbounds)
        If col.Width < LengthInPixel Then
            col.Width = LengthInPixel
        End If


    End Sub

    ''' <summary>
    ''' Draws a 10 by 10 bullet 8 pixels in from the right edge of imgRect. Green sits 6 pixels
    ''' below the rectangle's top and the other colours 2 pixels above it. With a 20 pixel wide
    ''' rectangle at X + 2, the bullet starts at X + 14.
    ''' </summary>
    Private Sub SetPictureStatus(ByVal gfx As Graphics, ByVal imgRect As Rectangle, ByVal status As VisitPictureStatus)
        If status = VisitPictureStatus.Green Then

            gfx.DrawImage(My.Resources.bullet_green, New Rectangle(imgRect.Right - (MARGIN_RIGHT + 6), imgRect.Y + 4 + 2, MARGIN_TOP, MARGIN_TOP))

        ElseIf status = VisitPictureStatus.Yellow Then

            gfx.DrawImage(My.Resources.bullet_yellow, New Rectangle(imgRect.Right - (MARGIN_RIGHT + 6), imgRect.Y - 2, MARGIN_TOP, MARGIN_TOP))

        ElseIf status = VisitPictureStatus.Orange Then

            gfx.DrawImage(My.Resources.bullet_ball_glass_orange, New Rectangle(imgRect.Right - (MARGIN_RIGHT + 6), imgRect.Y - 2, MARGIN_TOP, MARGIN_TOP))

        ElseIf status = VisitPictureStatus.Red Then

            gfx.DrawImage(My.Resources.bullet_red, New Rectangle(imgRect.Right - (MARGIN_RIGHT + 6), imgRect.Y - 2, MARGIN_TOP, MARGIN_TOP))


        End If

    End Sub

    ''' <summary>
    ''' Host field cell, with the caption picking one field. These are separate If blocks rather
    ''' than ElseIf, but the captions are distinct, so at most one block draws.
    ''' </summary>
    Private Sub DrawPartHostDetails(ByRef col As VisitOccasionListColumnManager.VisitOccasionColumnHeader, ByVal occasion As VisitOccasion, ByVal textbounds As Rectangle, ByVal bounds As Rectangle, ByVal gfx As Graphics, ByVal ColumnCaption As String)

        If ColumnCaption = "FullName" Then

            Dim searchFontPointSize As Single
            searchFontPointSize = _textFont.SizeInPoints
            Dim searchFontPixelSize As Integer = CInt(searchFontPointSize * gfx.DpiX / 72.0)

            Dim searchLength As Integer = occasion.Host.FullName.Length
            Dim LengthInPixel As Integer = IMAGE_TEXT_SPACE * (searchLength)

            textbounds.Width = LengthInPixel
            If LengthInPixel < col.Width Then : textbounds.Width = col.Width
            End If

            gfx.DrawString(occasion.Host.FullName, _textFont, SystemBrushes.WindowText, textbounds)

            If col.Width < LengthInPixel Then
                col.Width = LengthInPixel
            End If

        End If

        If ColumnCaption = "HostEmail" Then
            Dim searchFontPointSize As Single
            searchFontPointSize = _textFont.SizeInPoints
            Dim searchFontPixelSize As Integer = CInt(searchFontPointSize * gfx.DpiX / 72.0)

            Dim searchLength As Integer = occasion.Host.Email.Length
            Dim LengthInPixel As Integer = IMAGE_TEXT_SPACE * (searchLength)

            textbounds.Width = LengthInPixel
            If LengthInPixel < col.Width Then : textbounds.Width = col.Width
            End If

            gfx.DrawString(occasion.Host.Email, _textFont, SystemBrushes.WindowText, textbounds)

            If col.Width < LengthInPixel Then
                col.Width = LengthInPixel
            End If

        End If

        If ColumnCaption = "HostPhone" Then

            Dim searchFontPointSize As Single
            searchFontPointSize = _textFont.SizeInPoints
            Dim searchFontPixelSize As Integer = CInt(searchFontPointSize * gfx.DpiX / 72.0)

            Dim searchLength As Integer = occasion.Host.PhoneNumber.Length
            Dim LengthInPixel As Integer = IMAGE_TEXT_SPACE * (searchLength)

            textbounds.Width = LengthInPixel
            If LengthInPixel < col.Width Then : textbounds.Width = col.Width
            End If

            gfx.DrawString(occasion.Host.PhoneNumber, _textFont, SystemBrushes.WindowText, textbounds)

            If col.Width < LengthInPixel Then
                col.Width = LengthInPixel
            End If

        End If

        If ColumnCaption = "HostDepartment" Then

            Dim searchFontPointSize As Single
            searchFontPointSize = _textFont.SizeInPoints
            Dim searchFontPixelSize As Integer = CInt(searchFontPointSize * gfx.DpiX / 72.0)

            Dim searchLength As Integer = occasion.Host.Department.Length
            Dim LengthInPixel As Integer = IMAGE_TEXT_SPACE * (searchLength)

            textbounds.Width = LengthInPixel
            If LengthInPixel < col.Width Then : textbounds.Width = col.Width
            End If

            gfx.DrawString(occasion.Host.Department, _textFont, SystemBrushes.WindowText, textbounds)

            If col.Width < LengthInPixel Then
                col.Width = LengthInPixel
            End If

        End If

        If ColumnCaption = "HostLocation" Then

            Dim searchFontPointSize As Single
            searchFontPointSize = _textFont.SizeInPoints
            Dim searchFontPixelSize As Integer = CInt(searchFontPointSize * gfx.DpiX / 72.0)

            Dim searchLength As Integer = occasion.Host.Location.Length
            Dim LengthInPixel As Integer = IMAGE_TEXT_SPACE * (searchLength)

            textbounds.Width = LengthInPixel
            If LengthInPixel < col.Width Then : textbounds.Width = col.Width
            End If

            gfx.DrawString(occasion.Host.Location, _textFont, SystemBrushes.WindowText, textbounds)

            If col.Width < LengthInPixel Then
                col.Width = LengthInPixel
            End If

        End If

        If ColumnCaption = "HostCompany" Then
            Dim searchFontPointSize As Single
            searchFontPointSize = _textFont.SizeInPoints
            Dim searchFontPixelSize As Integer = CInt(searchFontPointSize * gfx.DpiX / 72.0)

            Dim searchLength As Integer = occasion.Host.Company.Length
            Dim LengthInPixel As Integer = IMAGE_TEXT_SPACE * (searchLength)

            textbounds.Width = LengthInPixel
            If LengthInPixel < col.Width Then : textbounds.Width = col.Width
            End If

            gfx.DrawString(occasion.Host.Company, _textFont, SystemBrushes.WindowText, textbounds)

            If col.Width < LengthInPixel Then
                col.Width = LengthInPixel
            End If

        End If
        If ColumnCaption = "HostCellPhone" Then

            Dim searchFontPointSize As Single
            searchFontPointSize = _textFont.SizeInPoints
            Dim searchFontPixelSize As Integer = CInt(searchFontPointSize * gfx.DpiX / 72.0)

            Dim searchLength As Integer = occasion.Host.CellPhone.Length
            Dim LengthInPixel As Integer = IMAGE_TEXT_SPACE * (searchLength)

            textbounds.Width = LengthInPixel
            If LengthInPixel < col.Width Then : textbounds.Width = col.Width
            End If

            gfx.DrawString(occasion.Host.CellPhone, _textFont, SystemBrushes.WindowText, textbounds)

            If col.Width < LengthInPixel Then
                col.Width = LengthInPixel
            End If

        End If

        If ColumnCaption = "HostCarRegistrationNo" Then
            Dim searchFontPointSize As Single
            searchFontPointSize = _textFont.SizeInPoints
            Dim searchFontPixelSize As Integer = CInt(searchFontPointSize * gfx.DpiX / 72.0)

            Dim searchLength As Integer = occasion.Host.CarRegistrationNo.Length
            Dim LengthInPixel As Integer = IMAGE_TEXT_SPACE * (searchLength)

            textbounds.Width = LengthInPixel
            If LengthInPixel < col.Width Then : textbounds.Width = col.Width
            End If

            gfx.DrawString(occasion.Host.CarRegistrationNo, _textFont, SystemBrushes.WindowText, textbounds)

            If col.Width < LengthInPixel Then
                col.Width = LengthInPixel
            End If
        End If
    End Sub

    ''' <summary>
    ''' Location cell; only the LocationName caption draws anything.
    ''' </summary>
    Private Sub DrawPartLocationDetails(ByRef col As VisitOccasionListColumnManager.VisitOccasionColumnHeader, ByVal occasion As VisitOccasion, ByVal textbounds As Rectangle, ByVal bounds As Rectangle, ByVal gfx As Graphics, ByVal ColumnCaption As String)

        If ColumnCaption = "LocationName" Then

            Dim searchFontPointSize As Single
            searchFontPointSize = _textFont.SizeInPoints
            Dim searchFontPixelSize As Integer = CInt(searchFontPointSize * gfx.DpiX / 72.0)

            Dim searchLength As Integer = occasion.Location.LocationName.Length
            Dim LengthInPixel As Integer = IMAGE_TEXT_SPACE * (searchLength)

            textbounds.Width = LengthInPixel
            If LengthInPixel < col.Width Then : textbounds.Width = col.Width
            End If

            gfx.DrawString(occasion.Location.LocationName, _textFont, SystemBrushes.WindowText, textbounds)

            If col.Width < LengthInPixel Then
                col.Width = LengthInPixel
            End If

        End If

    End Sub
    ''' <summary>
    ''' Check-in or check-out time cell. Emptiness is tested with the plain ToString, and the text
    ''' gets the same 12 pixel shift as the icon columns although no icon is drawn here.
    ''' </summary>
    Private Sub DrawPartDateTime(ByRef col As VisitOccasionListColumnManager.VisitOccasionColumnHeader, ByVal dateObj As NullableDate, ByVal textbounds As Rectangle, ByVal bounds As Rectangle, ByVal gfx As Graphics, ByVal resources As Managerresources)

        Dim textToDraw As String = String.Empty
        If Not dateObj.ToString = String.Empty Then
            textToDraw = dateObj.ToString(GetTodayText(resources), GetYesterdayText(resources))
        End If

        textbounds.X = textbounds.X + MARGIN_TOP + 2
        Dim searchFontPointSize As Single
        searchFontPointSize = _textFont.SizeInPoints
        Dim searchFontPixelSize As Integer = CInt(searchFontPointSize * gfx.DpiX / 72.0)

        Dim searchLength As Integer = textToDraw.Length
        Dim LengthInPixel As Integer = IMAGE_TEXT_SPACE * (searchLength)

        textbounds.Width = LengthInPixel
        If LengthInPixel < col.Width Then : textbounds.Width = col.Width
        End If

        gfx.DrawString(textToDraw, _textFont, SystemBrushes.WindowText, textbounds)

        If col.Width < LengthInPixel Then
            col.Width = LengthInPixel
        End If
    End Sub

    ''' <summary>
    ''' Time zone cell, left blank when the action time is empty.
    ''' </summary>
    Private Sub DrawPartUTCTimeZone(ByRef col As VisitOccasionListColumnManager.VisitOccasionColumnHeader, ByVal timeSpan As TimeSpan, ByVal datetime As NullableDate, ByVal textbounds As Rectangle, ByVal bounds As Rectangle, ByVal gfx As Graphics)
        If datetime.HasValue Then
            Dim UTCTimeZone As String = GetUTCTimeZone(timeSpan, datetime)

            Dim searchFontPointSize As Single
            searchFontPointSize = _textFont.SizeInPoints
            Dim searchFontPixelSize As Integer = CInt(searchFontPointSize * gfx.DpiX / 72.0)

            Dim searchLength As Integer = UTCTimeZone.Length
            Dim LengthInPixel As Integer = IMAGE_TEXT_SPACE * (searchLength)

            textbounds.Width = LengthInPixel
            If LengthInPixel < col.Width Then : textbounds.Width = col.Width
            End If

            gfx.DrawString(UTCTimeZone, _textFont, SystemBrushes.WindowText, textbounds)

            If col.Width < LengthInPixel Then
                col.Width = LengthInPixel
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds the offset label from TimeSpan's default [-]hh:mm:ss text, returning an empty string
    ''' when there is no date.
    ''' </summary>
    Private Function GetUTCTimeZone(ByVal timeSpan As TimeSpan, ByVal datetime As NullableDate) As String
        If datetime.HasValue Then


            If timeSpan > TimeSpan.Zero Then
                ' For positive offsets the first 5 characters drop the seconds, so 02:00:00 gives
                ' " (UTC +02:00)" with a leading space.
                Return " (UTC +" & timeSpan.ToString.Substring(0, 5) & ")"

            Else
                ' For negative offsets 6 characters keep the minus sign, so -05:00:00 gives " (UTC
                ' -05:00)".
                Return " (UTC " & timeSpan.ToString.ToString.Substring(0, 6) & ")"

            End If
        Else
            Return String.Empty
        End If

    End Function

    ''' <summary>
    ''' Generic single-line text cell used by most simple columns. It pads the estimate by 40
    ''' pixels, so a 10 character value estimates 120.
    ''' </summary>
    Private Sub DrawPartUDF(ByRef col As VisitOccasionListColumnManager.VisitOccasionColumnHeader, ByVal udfValue As String, ByVal textbounds As Rectangle, ByVal bounds As Rectangle, ByVal gfx As Graphics)
        Dim searchFontPointSize As Single
        searchFontPointSize = _textFont.SizeInPoints
        Dim searchFontPixelSize As Integer = CInt(searchFontPointSize * gfx.DpiX / 72.0)

        Dim searchLength As Integer = udfValue.Length
        Dim LengthInPixel As Integer = IMAGE_TEXT_SPACE * (searchLength) + 40

        textbounds.Width = LengthInPixel
        If LengthInPixel < col.Width Then : textbounds.Width = col.Width
        End If

        gfx.DrawString(udfValue, _textFont, SystemBrushes.WindowText, textbounds)

        If col.Width < LengthInPixel Then
            col.Width = LengthInPixel
        End If

    End Sub

    ''' <summary>
    ''' Two-part source cell: the computer name on the first line, then the user name and action
    ''' time below it in the dimmer brush.
    ''' </summary>
    Private Sub DrawPartSourceInfo(ByRef col As VisitOccasionListColumnManager.VisitOccasionColumnHeader, ByVal source As VisitOccasion.SourceInfo, ByVal textbounds As Rectangle, ByVal bounds As Rectangle, ByVal gfx As Graphics, ByVal resources As Managerresources)
        Dim searchFontPointSize As Single
        searchFontPointSize = _textFont.SizeInPoints
        Dim searchFontPixelSize As Integer = CInt(searchFontPointSize * gfx.DpiX / 72.0)

        Dim searchLength As Integer = source.ComputerName.Length
        Dim LengthInPixel As Integer = IMAGE_TEXT_SPACE * (searchLength)

        textbounds.Width = LengthInPixel
        If LengthInPixel < col.Width Then : textbounds.Width = col.Width
        End If

        gfx.DrawString(source.ComputerName, _textFont, SystemBrushes.WindowText, textbounds)

        If col.Width < LengthInPixel Then
            col.Width = LengthInPixel
        End If
        ' The second block starts one font height plus 3 pixels lower, and the box shrinks by the
        ' same amount so its bottom edge stays where it was.
        Dim vertGap As Integer = _textFont.Height + 3
        textbounds.Y += vertGap
        textbounds.Height -= vertGap


        Dim userName As String = source.GetUserNameOnly
        Dim dateAndTime As String = source.ActionTime.ToString(GetTodayText(resources), GetYesterdayText(resources))

        ' Without a user name only the time is shown. With one, the time goes on its own line
        ' under the name.
        If userName = String.Empty Then
            userName = dateAndTime
        Else
            userName = userName & NL & dateAndTime
        End If

        Dim searchFontPointSizeLine2 As Single
        searchFontPointSizeLine2 = _textFont.SizeInPoints

        Dim searchLengthLine2 As Integer = userName.Length
        Dim LengthInPixelLine2 As Integer = IMAGE_TEXT_SPACE * (searchLength)

        textbounds.Width = LengthInPixel
        If LengthInPixel < col.Width Then : textbounds.Width = col.Width
        End If

        gfx.DrawString(userName, _textFont, _subLinesBrush, textbounds)

        If col.Width < LengthInPixel Then
            col.Width = LengthInPixel
        End If

    End Sub


    ''' <summary>
    ''' Cloud message cell: a green icon when the host has sent a message, the plain icon otherwise,
    ''' and nothing when there is no message.
    ''' </summary>
    Private Sub DrawPartHasCloudMessage(ByVal occasion As VisitOccasion, ByVal textbounds As Rectangle, ByVal bounds As Rectangle, ByVal gfx As Graphics, ByVal resources As Managerresources)

        If occasion.HasCloudMessage Then
            If occasion.HasHostSentMessage Then


                ' The 32 by 32 icon's left edge is half the text box width, less 5, into the cell.
                ' An 80 pixel cell has a 74 pixel box, so the icon starts at X + 32.
                gfx.DrawImage(My.Resources.cloud_message_green, New Rectangle(bounds.X - 5 + CInt(textbounds.Width / 2), bounds.Y + 4, 32, 32))
            Else

                gfx.DrawImage(My.Resources.cloud_message, New Rectangle(bounds.X - 5 + CInt(textbounds.Width / 2), bounds.Y + 4, 32, 32))
            End If

        End If

    End Sub


    ''' <summary>
    ''' The global settings of the running SolveZo application, which is not the Manager where the
    ''' kiosk draws this list for its emergency list; the default settings with no application.
    ''' </summary>
    Friend Shared Function RunningGlobalSettings() As SolveZoGlobalSettings
        ' When no application is running, each call returns a fresh default object, so changes
        ' made to it are not kept between calls.
        Return If(SolveZoApplicationBase.Singleton IsNot Nothing, SolveZoApplicationBase.Singleton.GlobalSettings, New SolveZoGlobalSettings)
    End Function

    'Localization has been added since there are no ManagerApplication while using DLL and ManagerApplication.Singleton.Resources.Strings calls the GlobalSettings which returns exception while using DLL
    Private Function GetTodayText(ByVal resources As Common.ManagerResources) As String
        ' Lookup order: the running Manager's strings, then the caller's resources, then an empty
        ' word when neither is present.
        If Not ManagerApplication.SingletonAvailable Then
            If resources Is Nothing Then
                Return String.Empty
            Else
                Return resources.Strings.VisitOccasionListRenderer_textToday
            End If
        Else
            Return ManagerApplication.Singleton.Resources.Strings.VisitOccasionListRenderer_textToday
        End If
    End Function
    'Localization has been added since there are no ManagerApplication while using DLL and ManagerApplication.Singleton.Resources.Strings calls the GlobalSettings which returns exception while using DLL
    Private Function GetYesterdayText(ByVal resources As Common.ManagerResources) As String
        ' Same lookup order as GetTodayText.
        If Not ManagerApplication.SingletonAvailable Then
            If resources Is Nothing Then
                Return String.Empty
            Else
                Return resources.Strings.VisitOccasionListRenderer_textYesterday
            End If
        Else
            Return ManagerApplication.Singleton.Resources.Strings.VisitOccasionListRenderer_textYesterday
        End If
    End Function

    ''' <summary>
    ''' Entry point for every cell, on screen and in print. It insets the cell into a text box and
    ''' picks a cell method by column type; column types not listed here draw nothing. col is the
    ''' header whose width the cell methods may raise.
    ''' </summary>
    Public Sub DrawPart(ByRef col As VisitOccasionListColumnManager.VisitOccasionColumnHeader, ByVal columnID As VisitOccasionListColumnManager.ColumnTypeEnum, ByVal occasion As VisitOccasion, ByVal bounds As Rectangle, ByVal gfx As Graphics, ByVal resources As Common.ManagerResources, ByVal drawThumbnailImage As Boolean)

        Dim textbounds As Rectangle = bounds


        ' Insets example: bounds (100, 20, 150, 54) give a text box of (104, 30, 144, 57). The
        ' height grows by 3 because MARGIN_BOTTOM is negative.
        textbounds.X = textbounds.X + MARGIN_LEFT
        textbounds.Y = textbounds.Y + MARGIN_TOP
        textbounds.Width = textbounds.Width - (MARGIN_RIGHT + MARGIN_LEFT)
        textbounds.Height = textbounds.Height - (MARGIN_BOTTOM + MARGIN_TOP)


        Select Case columnID
            Case VisitOccasionListColumnManager.ColumnTypeEnum.VisitOccasionID
                DrawPartUDF(col, occasion.GetIDPrefix, textbounds, bounds, gfx)
            Case VisitOccasionListColumnManager.ColumnTypeEnum.VisitorID
                ' The visitor ID text uses the prefix and format from the running global settings,
                ' or from defaults when no application is running.
                Dim globalSettings As SolveZoGlobalSettings = RunningGlobalSettings()
                DrawPartUDF(col, occasion.Visitor.VisitorIDPrefix( _
                               globalSettings.VisitorIDPrefix _
                               , globalSettings.VisitorIDFormat), textbounds, bounds, gfx)
            Case VisitOccasionListColumnManager.ColumnTypeEnum.ParkingTicketResponse
                Dim parkingSystemSetting As New ParkingSystemHttpSetting
                ' FirstOrDefault gives Nothing when no LocationVisitorScreen entry has the
                ' occasion's location ID (a location whose kiosk screen settings were never
                ' opened). The messages of a default ParkingSystemHttpSetting are used unless
                ' parking integration is on for that location.
                Dim globalSettings As SolveZoGlobalSettings = RunningGlobalSettings()
                Dim LocationVisitorScreenSetting As LocationVisitorScreenSettings = globalSettings.LocationVisitorScreen.Where(Function(l) l.LocationID = occasion.Location.ID.Number).FirstOrDefault
                If LocationVisitorScreenSetting IsNot Nothing AndAlso LocationVisitorScreenSetting.ParkingSystemSetting.IsParkingSystemIntegrationOn Then
                    parkingSystemSetting = LocationVisitorScreenSetting.ParkingSystemSetting.ParkingSystemhttpsetting
                End If

                DrawPartUDF(col, occasion.GetParkingTicketResponse(parkingSystemSetting.SuccessMessage, parkingSystemSetting.UnSuccessMessage), textbounds, bounds, gfx)

            Case VisitOccasionListColumnManager.ColumnTypeEnum.TimeIn
                DrawPartTimeIn(col, occasion, textbounds, bounds, gfx, resources)

            Case VisitOccasionListColumnManager.ColumnTypeEnum.TimeOut
                DrawPartTimeOut(col, occasion, textbounds, bounds, gfx, resources)

            Case VisitOccasionListColumnManager.ColumnTypeEnum.Visitor
                DrawPartVisitorWithOutPicture(col, occasion, textbounds, bounds, gfx)

            Case VisitOccasionListColumnManager.ColumnTypeEnum.VisitorPicture
                DrawPartVisitor(occasion, textbounds, bounds, gfx, drawThumbnailImage)

            Case VisitOccasionListColumnManager.ColumnTypeEnum.Host
                DrawPartHostDetails(col, occasion, textbounds, bounds, gfx, "FullName")
            Case VisitOccasionListColumnManager.ColumnTypeEnum.LoggedInLoaction
                ' Check-in and check-out columns draw single values from CheckInSource and
                ' CheckOutSource through the generic text, date-time and time zone cells.
                DrawPartUDF(col, occasion.CheckInSource.ComputerName, textbounds, bounds, gfx)
            Case VisitOccasionListColumnManager.ColumnTypeEnum.LoggedInUser
                DrawPartUDF(col, occasion.CheckInSource.FullUserName, textbounds, bounds, gfx)
            Case VisitOccasionListColumnManager.ColumnTypeEnum.LoggedInTime
                DrawPartDateTime(col, occasion.CheckInSource.ActionTime, textbounds, bounds, gfx, resources)
            Case VisitOccasionListColumnManager.ColumnTypeEnum.LoggedInTimeZone
                DrawPartUTCTimeZone(col, occasion.CheckInSource.UTCTimeSpan, occasion.CheckInSource.ActionTime, textbounds, bounds, gfx)
            Case VisitOccasionListColumnManager.ColumnTypeEnum.LoggedOutLoaction
                DrawPartUDF(col, occasion.CheckOutSource.ComputerName, textbounds, bounds, gfx)
            Case VisitOccasionListColumnManager.ColumnTypeEnum.LoggedOutUser
                DrawPartUDF(col, occasion.CheckOutSource.FullUserName, textbounds, bounds, gfx)
            Case VisitOccasionListColumnManager.ColumnTypeEnum.LoggedOutTime
                DrawPartDateTime(col, occasion.CheckOutSource.ActionTime, textbounds, bounds, gfx, resources)
            Case VisitOccasionListColumnManager.ColumnTypeEnum.LoggedOutTimeZone
                DrawPartUTCTimeZone(col, occasion.CheckOutSource.UTCTimeSpan, occasion.CheckOutSource.ActionTime, textbounds, bounds, gfx)
            Case VisitOccasionListColumnManager.ColumnTypeEnum.UdfList1
                ' List UDF values are turned into text by the UDF container before they are drawn
                ' as plain text.
                DrawPartUDF(col, occasion.UDFValues.ListValueToString(occasion.UDFValues.ListValue1), textbounds, bounds, gfx)
            Case VisitOccasionListColumnManager.ColumnTypeEnum.UdfList2
                DrawPartUDF(col, occasion.UDFValues.ListValueToString(occasion.UDFValues.ListValue2), textbounds, bounds, gfx)
            Case VisitOccasionListColumnManager.ColumnTypeEnum.UdfList3
                DrawPartUDF(col, occasion.UDFValues.ListValueToString(occasion.UDFValues.ListValue3), textbounds, bounds, gfx)
            Case VisitOccasionListColumnManager.ColumnTypeEnum.UdfText1
                DrawPartUDF(col, occasion.UDFValues.TextValue1, textbounds, bounds, gfx)
            Case VisitOccasionListColumnManager.ColumnTypeEnum.UdfText2
                DrawPartUDF(col, occasion.UDFValues.TextValue2, textbounds, bounds, gfx)
            Case VisitOccasionListColumnManager.ColumnTypeEnum.UdfText3
                DrawPartUDF(col, occasion.UDFValues.TextValue3, textbounds, bounds, gfx)
            Case VisitOccasionListColumnManager.ColumnTypeEnum.Building
                DrawPartUDF(col, occasion.Building, textbounds, bounds, gfx)
            Case VisitOccasionListColumnManager.ColumnTypeEnum.Room
                DrawPartUDF(col, occasion.Room, textbounds, bounds, gfx)
            Case VisitOccasionListColumnManager.ColumnTypeEnum.MeetingName
                DrawPartUDF(col, occasion.MeetingName, textbounds, bounds, gfx)
            Case VisitOccasionListColumnManager.ColumnTypeEnum.BookedBy
                DrawPartUDF(col, occasion.BookedBy, textbounds, bounds, gfx)
            Case VisitOccasionListColumnManager.ColumnTypeEnum.HideVisitor
                ' Yes and No here are fixed English words, unlike the badge-printed column below,
                ' which localizes them.
                If occasion.DontShowAtWeb Then
                    DrawPartUDF(col, "Yes", textbounds, bounds, gfx)
                Else

                    DrawPartUDF(col, "No", textbounds, bounds, gfx)

                End If


            Case VisitOccasionListColumnManager.ColumnTypeEnum.FailurBadge
                DrawPartUDF(col, occasion.SurveyResultBadgeText, textbounds, bounds, gfx)
            Case VisitOccasionListColumnManager.ColumnTypeEnum.FailurKiosk
                DrawPartUDF(col, RichTextBoxEx.RichTextConverter(occasion.SurveyFailureText), textbounds, bounds, gfx)
            Case VisitOccasionListColumnManager.ColumnTypeEnum.ValidTo
                DrawPartValidTo(col, occasion, textbounds, bounds, gfx, resources)
            Case VisitOccasionListColumnManager.ColumnTypeEnum.VisitorPrebooked
                DrawPartPrebooked(col, occasion, textbounds, bounds, gfx, resources)
            Case VisitOccasionListColumnManager.ColumnTypeEnum.VisitorsCompany
                DrawPartVisitorsDetail(col, occasion, textbounds, bounds, gfx, "VisitorCompany")


            Case VisitOccasionListColumnManager.ColumnTypeEnum.VisitorsEmail
                DrawPartVisitorsDetail(col, occasion, textbounds, bounds, gfx, "VisitorsEmail")

            Case VisitOccasionListColumnManager.ColumnTypeEnum.VisitorsPhone
                DrawPartVisitorsDetail(col, occasion, textbounds, bounds, gfx, "VisitorsPhone")

            Case VisitOccasionListColumnManager.ColumnTypeEnum.VisitorsDepartment
                DrawPartVisitorsDetail(col, occasion, textbounds, bounds, gfx, "VisitorsDepartment")

            Case VisitOccasionListColumnManager.ColumnTypeEnum.VisitorsLocation
                DrawPartVisitorsDetail(col, occasion, textbounds, bounds, gfx, "VisitorsLocation")

            Case VisitOccasionListColumnManager.ColumnTypeEnum.VisitorsCellPhone
                DrawPartVisitorsDetail(col, occasion, textbounds, bounds, gfx, "VisitorsCellPhone")

            Case VisitOccasionListColumnManager.ColumnTypeEnum.VisitorsDescription
                DrawPartVisitorsDetail(col, occasion, textbounds, bounds, gfx, "VisitorsDescription")

            Case VisitOccasionListColumnManager.ColumnTypeEnum.WIFIUsername
                DrawPartVisitorsDetail(col, occasion, textbounds, bounds, gfx, "VisitorsWIFIUsername")

            Case VisitOccasionListColumnManager.ColumnTypeEnum.WIFIPassword
                DrawPartVisitorsDetail(col, occasion, textbounds, bounds, gfx, "VisitorsWIFIPassword")

            Case VisitOccasionListColumnManager.ColumnTypeEnum.VisitorIDNumber
                DrawPartVisitorsDetail(col, occasion, textbounds, bounds, gfx, "VisitorIdNumber")

            Case VisitOccasionListColumnManager.ColumnTypeEnum.Citizenship
                DrawPartVisitorsDetail(col, occasion, textbounds, bounds, gfx, "Citizenship")

            Case VisitOccasionListColumnManager.ColumnTypeEnum.HostEmail
                DrawPartHostDetails(col, occasion, textbounds, bounds, gfx, "HostEmail")

            Case VisitOccasionListColumnManager.ColumnTypeEnum.HostPhone
                DrawPartHostDetails(col, occasion, textbounds, bounds, gfx, "HostPhone")

            Case VisitOccasionListColumnManager.ColumnTypeEnum.HostDepartment
                DrawPartHostDetails(col, occasion, textbounds, bounds, gfx, "HostDepartment")

            Case VisitOccasionListColumnManager.ColumnTypeEnum.HostLocation
                DrawPartHostDetails(col, occasion, textbounds, bounds, gfx, "HostLocation")

            Case VisitOccasionListColumnManager.ColumnTypeEnum.HostCompany
                DrawPartHostDetails(col, occasion, textbounds, bounds, gfx, "HostCompany")


            Case VisitOccasionListColumnManager.ColumnTypeEnum.HostCellPhone
                DrawPartHostDetails(col, occasion, textbounds, bounds, gfx, "HostCellPhone")

            Case VisitOccasionListColumnManager.ColumnTypeEnum.Location
                DrawPartLocationDetails(col, occasion, textbounds, bounds, gfx, "LocationName")

            Case VisitOccasionListColumnManager.ColumnTypeEnum.EXTCode
                DrawPartVisitorsDetail(col, occasion, textbounds, bounds, gfx, "VisitorsEXTCode")
            Case VisitOccasionListColumnManager.ColumnTypeEnum.Date
                DrawPartDate(col, occasion.LoginTime.Value, textbounds, bounds, gfx, resources)
            Case VisitOccasionListColumnManager.ColumnTypeEnum.StartTime
                DrawPartTime(col, occasion.LoginTime, textbounds, bounds, gfx, resources)
            Case VisitOccasionListColumnManager.ColumnTypeEnum.EndTime
                DrawPartTime(col, occasion.LogoutTime, textbounds, bounds, gfx, resources)
            Case VisitOccasionListColumnManager.ColumnTypeEnum.Duration
                DrawPartDuration(col, occasion, textbounds, bounds, gfx, resources)
            Case VisitOccasionListColumnManager.ColumnTypeEnum.Type
                Dim visitor As String = "Visitor"
                Dim host As String = "Host"

                ' The English defaults are replaced by localized labels only when the Manager
                ' application is running.
                If ManagerApplication.SingletonAvailable() Then
                    visitor = ManagerApplication.Singleton.Resources.Strings.VisitOccasionListUI_lvwOccasionsVisitorCol
                    host = ManagerApplication.Singleton.Resources.Strings.VisitOccasionListUI_lvwOccasionsHostCol

                End If

                ' An occasion whose visitor has an identity gets the visitor label; any other
                ' occasion gets the host label.
                If occasion.Visitor.HasIdentity Then
                    DrawPartUDF(col, visitor, textbounds, bounds, gfx)
                Else
                    DrawPartUDF(col, host, textbounds, bounds, gfx)
                End If
            Case VisitOccasionListColumnManager.ColumnTypeEnum.HasCloudMessage
                DrawPartHasCloudMessage(occasion, textbounds, bounds, gfx, resources)

            Case VisitOccasionListColumnManager.ColumnTypeEnum.SMSToHost
                DrawPartUDF(col, occasion.SMSToHost, textbounds, bounds, gfx)
            Case VisitOccasionListColumnManager.ColumnTypeEnum.EmailToHost
                DrawPartUDF(col, occasion.EmailToHost, textbounds, bounds, gfx)
            Case VisitOccasionListColumnManager.ColumnTypeEnum.GroupName
                DrawPartUDF(col, occasion.GroupName, textbounds, bounds, gfx)

            Case VisitOccasionListColumnManager.ColumnTypeEnum.VisitorCarRegistrationNo
                DrawPartUDF(col, occasion.Visitor.CarRegistrationNo, textbounds, bounds, gfx)
            Case VisitOccasionListColumnManager.ColumnTypeEnum.HostCarRegistrationNo
                DrawPartUDF(col, occasion.Host.CarRegistrationNo, textbounds, bounds, gfx)

            Case VisitOccasionListColumnManager.ColumnTypeEnum.VisitorRCOPinNumber
                DrawPartUDF(col, occasion.VisitorRcoPinNumber, textbounds, bounds, gfx)
            Case VisitOccasionListColumnManager.ColumnTypeEnum.AccessGroupVisitorId
                ' Numeric values are turned into text so they can go through the generic text
                ' cell.
                DrawPartUDF(col, occasion.AccessGroupVisitorId.ToString(), textbounds, bounds, gfx)
            Case VisitOccasionListColumnManager.ColumnTypeEnum.AccessGroupVisitorName
                DrawPartUDF(col, occasion.AccessGroupVisitorName, textbounds, bounds, gfx)
            Case VisitOccasionListColumnManager.ColumnTypeEnum.PinCode
                DrawPartUDF(col, occasion.PinCode.ToString(), textbounds, bounds, gfx)


            Case VisitOccasionListColumnManager.ColumnTypeEnum.PrebookedHistory
                DrawPartPrebookedHistory(col, occasion, textbounds, bounds, gfx, resources)

            Case VisitOccasionListColumnManager.ColumnTypeEnum.IsBadgePrinted
                Dim Yes As String = "Yes"
                Dim No As String = "No"


                ' Same localization rule as the type column: English words unless the Manager
                ' application is running.
                If ManagerApplication.SingletonAvailable() Then
                    Yes = ManagerApplication.Singleton.Resources.Strings.VisitOccasionListUI_lvwOccasionsBadgePrintedYes
                    No = ManagerApplication.Singleton.Resources.Strings.VisitOccasionListUI_lvwOccasionsBadgePrintedNo

                End If

                If occasion.IsBadgePrinted Then
                    DrawPartIsBadgePrinted(col, Yes, textbounds, bounds, gfx)
                Else
                    DrawPartIsBadgePrinted(col, No, textbounds, bounds, gfx)
                End If

        End Select



    End Sub

#End Region

#Region "EVENTS"

    Public Event OccasionExecute(ByVal vo As VisitOccasion)


#End Region
End Class
