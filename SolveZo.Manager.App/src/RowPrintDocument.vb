Imports System.Drawing.Printing

''' <summary>
''' A print document of rows: the document header on the first page, the page header on every
''' page, then as many rows as fit; the rest go on the next pages.
''' </summary>
Public Class RowPrintDocument
    Inherits PrintDocument

    ''' <summary>
    ''' A printable row.
    ''' </summary>
    Public Interface IRow
        Function MeasureHeight(ByVal g As Graphics, ByVal doc As RowPrintDocument) As Integer
        Sub Print(ByVal g As Graphics, ByVal bounds As Rectangle, ByVal doc As RowPrintDocument)
    End Interface

    Public Property DocumentHeader As IRow
    Public Property PageHeader As IRow
    Public ReadOnly Property RowList As New List(Of IRow)

    Private _nextRow As Integer

    Protected Overrides Sub OnBeginPrint(ByVal e As PrintEventArgs)
        _nextRow = 0
        MyBase.OnBeginPrint(e)
    End Sub

    Protected Overrides Sub OnPrintPage(ByVal e As PrintPageEventArgs)
        MyBase.OnPrintPage(e)
        Dim area As Rectangle = e.MarginBounds
        Dim y As Integer = area.Top
        If _nextRow = 0 AndAlso DocumentHeader IsNot Nothing Then y = PrintRow(DocumentHeader, e.Graphics, area, y)
        If PageHeader IsNot Nothing Then y = PrintRow(PageHeader, e.Graphics, area, y)
        Dim first As Boolean = True
        While _nextRow < RowList.Count
            Dim h As Integer = RowList(_nextRow).MeasureHeight(e.Graphics, Me)
            ' A row taller than a page is printed alone rather than never.
            If Not first AndAlso y + h > area.Bottom Then Exit While
            y = PrintRow(RowList(_nextRow), e.Graphics, area, y)
            _nextRow += 1
            first = False
        End While
        e.HasMorePages = _nextRow < RowList.Count
    End Sub

    Private Function PrintRow(ByVal row As IRow, ByVal g As Graphics, ByVal area As Rectangle, ByVal y As Integer) As Integer
        Dim h As Integer = row.MeasureHeight(g, Me)
        row.Print(g, New Rectangle(area.Left, y, area.Width, h), Me)
        Return y + h
    End Function

End Class
