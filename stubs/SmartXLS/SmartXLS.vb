' Stand-in for the SmartXLS spreadsheet library, because it is outside code that is not served here.
' It keeps the workbook's cells, styles, sizes and pictures and reads and writes real .xls and .xlsx
' files through NPOI (NuGet). Rows and columns count from 0, sizes are in SmartXLS units: column
' width in 1/256 of a character, row height and font size in twips.
Imports NPOI.SS.UserModel

Namespace SmartXLS

    ''' <summary>
    ''' The style of a range. Only what is set on it is applied by WorkBook.setRangeStyle; the rest of
    ''' each cell's style stays.
    ''' </summary>
    Public Class RangeStyle
        Private _fontName As String
        Private _fontSize As Integer?
        Private _fontColor As Integer?
        Private _fontBold As Boolean?
        Private _verticalAlignment As Integer?
        Private _bottomBorder As Integer?

        Public Property FontName As String
            Get
                Return _fontName
            End Get
            Set(value As String)
                _fontName = value
            End Set
        End Property

        Public Property FontSize As Integer
            Get
                Return _fontSize.GetValueOrDefault(200)
            End Get
            Set(value As Integer)
                _fontSize = value
            End Set
        End Property

        Public Property FontColor As Integer
            Get
                Return _fontColor.GetValueOrDefault(System.Drawing.Color.Black.ToArgb)
            End Get
            Set(value As Integer)
                _fontColor = value
            End Set
        End Property

        Public Property FontBold As Boolean
            Get
                Return _fontBold.GetValueOrDefault
            End Get
            Set(value As Boolean)
                _fontBold = value
            End Set
        End Property

        ''' <summary>0 top, 1 centre, 2 bottom.</summary>
        Public Property VerticalAlignment As Integer
            Get
                Return _verticalAlignment.GetValueOrDefault(2)
            End Get
            Set(value As Integer)
                _verticalAlignment = value
            End Set
        End Property

        ''' <summary>0 none, 1 thin, 2 medium.</summary>
        Public Property BottomBorder As Integer
            Get
                Return _bottomBorder.GetValueOrDefault
            End Get
            Set(value As Integer)
                _bottomBorder = value
            End Set
        End Property

        Friend Function MergedWith(other As RangeStyle) As RangeStyle
            Dim r As RangeStyle = DirectCast(MemberwiseClone(), RangeStyle)
            If other._fontName IsNot Nothing Then r._fontName = other._fontName
            If other._fontSize.HasValue Then r._fontSize = other._fontSize
            If other._fontColor.HasValue Then r._fontColor = other._fontColor
            If other._fontBold.HasValue Then r._fontBold = other._fontBold
            If other._verticalAlignment.HasValue Then r._verticalAlignment = other._verticalAlignment
            If other._bottomBorder.HasValue Then r._bottomBorder = other._bottomBorder
            Return r
        End Function

        Friend ReadOnly Property Key As String
            Get
                Return String.Join("|", _fontName, _fontSize, _fontColor, _fontBold, _verticalAlignment, _bottomBorder)
            End Get
        End Property
    End Class

    ''' <summary>A workbook of sheets of cells.</summary>
    Public Class WorkBook

        Private Class SheetData
            Public Name As String
            Public ReadOnly Cells As New Dictionary(Of Long, Object)
            Public ReadOnly Styles As New Dictionary(Of Long, RangeStyle)
            Public ReadOnly ColWidths As New Dictionary(Of Integer, Integer)
            Public ReadOnly AutoSizeCols As New HashSet(Of Integer)
            Public ReadOnly RowHeights As New Dictionary(Of Integer, Integer)
            Public ReadOnly Pictures As New List(Of Tuple(Of Integer, Integer, Integer, Integer, String))
            Public Function LastRow() As Integer
                Return If(Cells.Count = 0, -1, CInt(Cells.Keys.Max() >> 16))
            End Function
            Public Function LastCol() As Integer
                Return If(Cells.Count = 0, -1, Cells.Keys.Max(Function(k) CInt(k And &HFFFF)))
            End Function
        End Class

        Private ReadOnly _sheets As New List(Of SheetData)
        Private _sheet As Integer
        Private _selection As Integer() = {0, 0, 0, 0}

        Public Sub New()
            _sheets.Add(New SheetData With {.Name = "Sheet1"})
        End Sub

        Private Shared Function CellKey(row As Integer, col As Integer) As Long
            Return (CLng(row) << 16) Or col
        End Function

        Private ReadOnly Property Current As SheetData
            Get
                Return _sheets(_sheet)
            End Get
        End Property

        ''' <summary>The index of the sheet the other calls work on.</summary>
        Public Property Sheet As Integer
            Get
                Return _sheet
            End Get
            Set(value As Integer)
                While _sheets.Count <= value
                    _sheets.Add(New SheetData With {.Name = "Sheet" & (_sheets.Count + 1)})
                End While
                _sheet = value
            End Set
        End Property

        Public Sub setSheetName(index As Integer, name As String)
            Sheet = index
            _sheets(index).Name = name
        End Sub

        Public Sub setText(row As Integer, col As Integer, text As String)
            Current.Cells(CellKey(row, col)) = text
        End Sub

        Public Sub setColWidth(col As Integer, width As Integer)
            Current.ColWidths(col) = width
        End Sub

        Public Sub setColWidthAutoSize(col As Integer, autoSize As Boolean)
            If autoSize Then Current.AutoSizeCols.Add(col) Else Current.AutoSizeCols.Remove(col)
        End Sub

        Public Sub setRowHeight(row As Integer, height As Integer)
            Current.RowHeights(row) = height
        End Sub

        ''' <summary>Selects a range given as "A1" or "A1:F1".</summary>
        Public Sub setSelection(range As String)
            Dim parts As String() = range.Split(":"c)
            Dim a As NPOI.SS.Util.CellReference = New NPOI.SS.Util.CellReference(parts(0))
            Dim b As NPOI.SS.Util.CellReference = New NPOI.SS.Util.CellReference(parts(parts.Length - 1))
            _selection = {a.Row, a.Col, b.Row, b.Col}
        End Sub

        Public Function getRangeStyle() As RangeStyle
            Return New RangeStyle
        End Function

        Public Function getRangeStyle(row1 As Integer, col1 As Integer, row2 As Integer, col2 As Integer) As RangeStyle
            Return New RangeStyle
        End Function

        Public Sub setRangeStyle(style As RangeStyle)
            setRangeStyle(style, _selection(0), _selection(1), _selection(2), _selection(3))
        End Sub

        Public Sub setRangeStyle(style As RangeStyle, row1 As Integer, col1 As Integer, row2 As Integer, col2 As Integer)
            For r As Integer = row1 To row2
                For c As Integer = col1 To col2
                    Dim old As RangeStyle = Nothing
                    Current.Styles.TryGetValue(CellKey(r, c), old)
                    Current.Styles(CellKey(r, c)) = If(old, New RangeStyle).MergedWith(style)
                Next
            Next
        End Sub

        ''' <summary>Places the picture file over the cells from (col1,row1) to (col2,row2).</summary>
        Public Sub addPicture(col1 As Integer, row1 As Integer, col2 As Integer, row2 As Integer, path As String)
            Current.Pictures.Add(Tuple.Create(col1, row1, col2, row2, path))
        End Sub

        ''' <summary>Writes the table at (row, col), its column names first when header is True.</summary>
        Public Sub ImportDataTable(table As DataTable, header As Boolean, row As Integer, col As Integer, rows As Integer, cols As Integer)
            Dim r As Integer = row
            If header Then
                For c As Integer = 0 To Math.Min(cols, table.Columns.Count) - 1
                    Current.Cells(CellKey(r, col + c)) = table.Columns(c).ColumnName
                Next
                r += 1
            End If
            For i As Integer = 0 To Math.Min(rows, table.Rows.Count) - 1
                For c As Integer = 0 To Math.Min(cols, table.Columns.Count) - 1
                    Dim v As Object = table.Rows(i)(c)
                    If v Is Nothing OrElse IsDBNull(v) Then Continue For
                    Current.Cells(CellKey(r + i, col + c)) = If(IsNumeric(v) AndAlso Not TypeOf v Is String, CObj(CDbl(v)), v.ToString)
                Next
            Next
        End Sub

        ''' <summary>The used cells of the current sheet as text, one table row per sheet row.</summary>
        Public Function ExportDataTable() As DataTable
            Dim dt As New DataTable
            Dim lastRow As Integer = Current.LastRow, lastCol As Integer = Current.LastCol
            For c As Integer = 0 To lastCol
                dt.Columns.Add("Column" & (c + 1), GetType(String))
            Next
            For r As Integer = 0 To lastRow
                Dim dr As DataRow = dt.NewRow
                For c As Integer = 0 To lastCol
                    Dim v As Object = Nothing
                    If Current.Cells.TryGetValue(CellKey(r, c), v) Then dr(c) = Convert.ToString(v, Globalization.CultureInfo.CurrentCulture)
                Next
                dt.Rows.Add(dr)
            Next
            Return dt
        End Function

        Public Sub read(path As String)
            Load(path)
        End Sub

        Public Sub readXLSX(path As String)
            Load(path)
        End Sub

        Public Sub write(path As String)
            Save(New NPOI.HSSF.UserModel.HSSFWorkbook, path)
        End Sub

        Public Sub writeXLSX(path As String)
            Save(New NPOI.XSSF.UserModel.XSSFWorkbook, path)
        End Sub

        Private Sub Load(path As String)
            Dim book As IWorkbook
            Using fs As New FileStream(path, FileMode.Open, FileAccess.Read)
                book = WorkbookFactory.Create(fs)
            End Using
            Dim fmt As New DataFormatter
            _sheets.Clear()
            For s As Integer = 0 To book.NumberOfSheets - 1
                Dim src As ISheet = book.GetSheetAt(s)
                Dim data As New SheetData With {.Name = src.SheetName}
                For Each row As IRow In src
                    For Each cell As ICell In row.Cells
                        Dim text As String = fmt.FormatCellValue(cell)
                        If text <> String.Empty Then data.Cells(CellKey(cell.RowIndex, cell.ColumnIndex)) = text
                    Next
                Next
                _sheets.Add(data)
            Next
            If _sheets.Count = 0 Then _sheets.Add(New SheetData With {.Name = "Sheet1"})
            _sheet = 0
        End Sub

        Private Sub Save(book As IWorkbook, path As String)
            For Each data As SheetData In _sheets
                Dim sh As ISheet = book.CreateSheet(data.Name)
                Dim styles As New Dictionary(Of String, ICellStyle)
                Dim widths As New Dictionary(Of Integer, Integer)
                For Each kv As KeyValuePair(Of Long, Object) In data.Cells
                    Dim r As Integer = CInt(kv.Key >> 16), c As Integer = CInt(kv.Key And &HFFFF)
                    Dim cell As ICell = GetCell(sh, r, c)
                    If TypeOf kv.Value Is Double Then cell.SetCellValue(CDbl(kv.Value)) Else cell.SetCellValue(CStr(kv.Value))
                    Dim len As Integer = Convert.ToString(kv.Value).Length
                    widths(c) = Math.Max(If(widths.ContainsKey(c), widths(c), 0), len)
                Next
                For Each kv As KeyValuePair(Of Long, RangeStyle) In data.Styles
                    Dim cs As ICellStyle = Nothing
                    If Not styles.TryGetValue(kv.Value.Key, cs) Then
                        cs = MakeStyle(book, kv.Value)
                        styles(kv.Value.Key) = cs
                    End If
                    GetCell(sh, CInt(kv.Key >> 16), CInt(kv.Key And &HFFFF)).CellStyle = cs
                Next
                For Each c As Integer In data.AutoSizeCols
                    If widths.ContainsKey(c) Then sh.SetColumnWidth(c, Math.Min(255, widths(c) + 2) * 256)
                Next
                For Each kv As KeyValuePair(Of Integer, Integer) In data.ColWidths
                    sh.SetColumnWidth(kv.Key, Math.Min(255 * 256, kv.Value))
                Next
                For Each kv As KeyValuePair(Of Integer, Integer) In data.RowHeights
                    Dim row As IRow = If(sh.GetRow(kv.Key), sh.CreateRow(kv.Key))
                    row.Height = CShort(Math.Min(8180, kv.Value))
                Next
                If data.Pictures.Count > 0 Then
                    Dim drawing As IDrawing = sh.CreateDrawingPatriarch()
                    For Each p As Tuple(Of Integer, Integer, Integer, Integer, String) In data.Pictures
                        Dim index As Integer = book.AddPicture(File.ReadAllBytes(p.Item5), PictureType.PNG)
                        Dim anchor As IClientAnchor = book.GetCreationHelper().CreateClientAnchor()
                        anchor.Col1 = p.Item1 : anchor.Row1 = p.Item2 : anchor.Col2 = p.Item3 + 1 : anchor.Row2 = p.Item4 + 1
                        drawing.CreatePicture(anchor, index)
                    Next
                End If
            Next
            Using fs As New FileStream(path, FileMode.Create, FileAccess.Write)
                book.Write(fs)
            End Using
        End Sub

        Private Shared Function GetCell(sh As ISheet, r As Integer, c As Integer) As ICell
            Dim row As IRow = If(sh.GetRow(r), sh.CreateRow(r))
            Return If(row.GetCell(c), row.CreateCell(c))
        End Function

        Private Shared Function MakeStyle(book As IWorkbook, rs As RangeStyle) As ICellStyle
            Dim cs As ICellStyle = book.CreateCellStyle()
            Dim font As IFont = book.CreateFont()
            If rs.FontName IsNot Nothing Then font.FontName = rs.FontName
            font.FontHeight = rs.FontSize
            font.IsBold = rs.FontBold
            cs.SetFont(font)
            cs.VerticalAlignment = If(rs.VerticalAlignment = 0, NPOI.SS.UserModel.VerticalAlignment.Top,
                                      If(rs.VerticalAlignment = 1, NPOI.SS.UserModel.VerticalAlignment.Center, NPOI.SS.UserModel.VerticalAlignment.Bottom))
            cs.BorderBottom = If(rs.BottomBorder = 0, BorderStyle.None, If(rs.BottomBorder = 1, BorderStyle.Thin, BorderStyle.Medium))
            Return cs
        End Function

    End Class

End Namespace
