' Builds a row-based print document for the visit occasion list control and sets the
' DocumentHeader, PageHeader and RowList of the RowPrintDocument base. The document header draws a
' title, the current user, the print time and optional selection text. The column header splits
' the row width among the list's columns in proportion to their widths. Each occasion becomes an
' OccasionRow that hands its drawing to one VisitOccasionListViewRenderer shared by every row. The
' header and row objects keep references to the list control, so columns and fonts are read when
' printing runs, not when the document is built.
Imports Alnovik.ApplicationFramework
Imports Alnovik.BusinessServices
Imports SolveZo.BusinessServices
Imports SolveZo.BusinessObjects
Imports System.Drawing.Drawing2D
Imports SolveZo.Common
Imports System.Drawing.Printing

Public Class VisitOccasionListViewPrintDoc
    Inherits RowPrintDocument
    Dim _resources As ManagerResources

    Sub New(ByVal listControl As VisitOccasionList, ByVal searchOptions As IVisitOccasionServices.GetListOptions, _
                ByVal searchOptionsAsText As String, ByVal resources As ManagerResources, _
                Optional ByVal rowHeightMultipleBy As Integer = 1)

        ' A single renderer is shared by all rows, so the row height set below applies to every
        ' row.
        Dim renderer As New VisitOccasionListViewRenderer
        renderer.SetFont(listControl.Font)

        ' If any occasion has a snapshot image, the height is multiplied by rowHeightMultipleBy
        ' (the default of 1 leaves it unchanged). Otherwise it is cut to 40%; for example, 100
        ' becomes 40.
        If listControl.CurrentList IsNot Nothing AndAlso listControl.CurrentList.Any(Function(a) a.ImageSnapshot IsNot Nothing) Then

            renderer.SetRowHeight(renderer.RowHeight * rowHeightMultipleBy)

        Else
            renderer.SetRowHeight(renderer.RowHeight / 2.5)
        End If

        _resources = resources

        DocumentHeader = New OccationListPageHeader(listControl, searchOptions, searchOptionsAsText)
        PageHeader = New OccationListColumnHeader(listControl)

        ' With no current list, the document holds only the two headers and no rows.
        If listControl.CurrentList IsNot Nothing Then
            For Each vo As VisitOccasion In listControl.CurrentList
                RowList.Add(New OccasionRow(vo, listControl, renderer, _resources))
            Next
        End If
    End Sub

    ''' <summary>
    ''' Wraps one occasion so the renderer can draw it as a row; every row reports the renderer's
    ''' fixed height and is not measured by its content.
    ''' </summary>
    Class OccasionRow
        Implements RowPrintDocument.IRow

        Private _occasion As VisitOccasion = Nothing
        Private _renderer As VisitOccasionListViewRenderer = Nothing
        Private _listControl As VisitOccasionList = Nothing
        Private _resources As ManagerResources

        Sub New(ByVal vo As VisitOccasion, ByVal listControl As VisitOccasionList, ByVal renderer As VisitOccasionListViewRenderer, ByVal resources As ManagerResources)
            Me._renderer = renderer
            Me._occasion = vo
            Me._listControl = listControl
            Me._resources = resources
        End Sub

        ''' <summary>
        ''' This overload leaves _resources as Nothing, and that value is then passed to the
        ''' renderer's PrintRow.
        ''' </summary>
        Sub New(ByVal vo As VisitOccasion, ByVal listControl As VisitOccasionList, ByVal renderer As VisitOccasionListViewRenderer)
            Me._renderer = renderer
            Me._occasion = vo
            Me._listControl = listControl
        End Sub

        ReadOnly Property Occasion() As VisitOccasion
            Get
                Return _occasion
            End Get
        End Property

        Public Function MeasureHeight(ByVal g As System.Drawing.Graphics, ByVal doc As RowPrintDocument) As Integer Implements RowPrintDocument.IRow.MeasureHeight
            MeasureHeight = _renderer.RowHeight
        End Function

        Public Sub Print(ByVal g As System.Drawing.Graphics, ByVal bounds As System.Drawing.Rectangle, ByVal doc As RowPrintDocument) Implements RowPrintDocument.IRow.Print
            ' Passes itself so the renderer can read the occasion through the Occasion property.
            _renderer.PrintRow(Me, _listControl, g, bounds, _resources)
        End Sub
    End Class

    Class OccationListPageHeader
        Implements RowPrintDocument.IRow

        Private _listControl As VisitOccasionList
        Private _searchOptions As IVisitOccasionServices.GetListOptions
        Private _searchOptionsAsText As String = String.Empty

        Sub New(ByVal listControl As VisitOccasionList, ByVal searchOptions As IVisitOccasionServices.GetListOptions, _
                ByVal searchOptionsAsText As String)
            _listControl = listControl
            _searchOptions = searchOptions
            _searchOptionsAsText = searchOptionsAsText
        End Sub

        ''' <summary>
        ''' Fixed height that reserves room for the title, user, date and selection lines drawn in
        ''' PrintHeader.
        ''' </summary>
        Public Function MeasureHeight(ByVal g As System.Drawing.Graphics, ByVal doc As RowPrintDocument) As Integer Implements RowPrintDocument.IRow.MeasureHeight
            MeasureHeight = 40
        End Function

        Public Sub Print(ByVal g As System.Drawing.Graphics, ByVal bounds As System.Drawing.Rectangle, ByVal doc As RowPrintDocument) Implements RowPrintDocument.IRow.Print
            PrintHeader(g, bounds, _searchOptions)
        End Sub

        ''' <summary>
        ''' Draws at absolute positions (x 50, y 50 to 110) and ignores rowBounds and the
        ''' searchOptions argument; only the stored selection text is printed.
        ''' </summary>
        Public Overridable Sub PrintHeader(ByVal gfx As Graphics, ByVal rowBounds As Rectangle, ByVal searchOptions As IVisitOccasionServices.GetListOptions)

            Dim myFont As New Font("Arial", 10, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
            Dim headerFont = New Font(myFont, FontStyle.Bold)
            Dim printedBy As String = System.IO.Path.GetFileName(System.Security.Principal.WindowsIdentity.GetCurrent().Name)

            ' Without the application singleton, a temporary resource set is loaded. Its language
            ' is read from local settings through a service session: either the configured
            ' language, or the lowercased three-letter ISO name of the current thread's culture,
            ' such as "eng".
            If ManagerApplication.SingletonAvailable = False Then
                Dim tempResources As New ManagerResources

                Dim localSettings As SolveZoLocalSettings

                Dim session = New ServiceSession
                Dim serv As New BsLocalSettingsGet
                session.ExecuteDataContextService(serv)
                localSettings = serv.Result

                If localSettings.LanguageUseWindows = False Then
                    tempResources.ActivateManagerLanguage(serv.Result.LanguageSpecificShortName)
                Else
                    tempResources.ActivateManagerLanguage(Threading.Thread.CurrentThread.CurrentCulture.ThreeLetterISOLanguageName.ToLower)
                End If

                Dim listString = tempResources.Strings

                gfx.DrawString(listString.ReportsPrintDoc_VisitReport, headerFont, Brushes.Black, 50, 50)
                gfx.DrawString(listString.ReportsPrintDoc_CreatedBy & printedBy, myFont, Brushes.Black, 50, 70)
                gfx.DrawString(listString.ReportsPrintDoc_PrintDate & Date.Now.ToString, myFont, Brushes.Black, 50, 90)

                ' The selection line is drawn only when selection text was supplied.
                If _searchOptionsAsText <> String.Empty Then
                    gfx.DrawString(listString.ReportsPrintDoc_Selection & _searchOptionsAsText, myFont, _
                             Brushes.Black, 50, 110)
                End If

                listString = Nothing
            Else
                Dim listString = ManagerApplication.Singleton.Resources.Strings

                gfx.DrawString(listString.ReportsPrintDoc_VisitReport, headerFont, Brushes.Black, 50, 50)
                gfx.DrawString(listString.ReportsPrintDoc_CreatedBy & printedBy, myFont, Brushes.Black, 50, 70)
                gfx.DrawString(listString.ReportsPrintDoc_PrintDate & Date.Now.ToString, myFont, Brushes.Black, 50, 90)

                If _searchOptionsAsText <> String.Empty Then
                    gfx.DrawString(listString.ReportsPrintDoc_Selection & _searchOptionsAsText, myFont, _
                             Brushes.Black, 50, 110)
                End If

                listString = Nothing
            End If

            ' Both fonts are created on each call, so they are released here.
            headerFont.Dispose()
            myFont.Dispose()
        End Sub

    End Class

    Class OccationListColumnHeader
        Implements RowPrintDocument.IRow
        Private _listControl As VisitOccasionList

        Sub New(ByVal listControl As VisitOccasionList)
            _listControl = listControl
        End Sub

        ''' <summary>
        ''' Fixed height for the single line of column titles.
        ''' </summary>
        Public Function MeasureHeight(ByVal g As System.Drawing.Graphics, ByVal doc As RowPrintDocument) As Integer Implements RowPrintDocument.IRow.MeasureHeight
            MeasureHeight = 40
        End Function

        Public Sub Print(ByVal g As System.Drawing.Graphics, ByVal bounds As System.Drawing.Rectangle, ByVal doc As RowPrintDocument) Implements RowPrintDocument.IRow.Print
            PrintHeader(g, bounds)
        End Sub

        Public Sub PrintHeader(ByVal gfx As Graphics, ByVal rowBounds As Rectangle)
            Dim myFont As New Font("Arial", 10, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
            Dim headerFont = New Font(myFont, FontStyle.Bold)
            ' Widths are summed first so each column can take its share of the printed width.
            Dim totalWidth = 0
            For Each col As VisitOccasionListColumnManager.VisitOccasionColumnHeader In _listControl.Columns
                totalWidth += col.Width
            Next
            Dim xPos = rowBounds.X
            For Each col As VisitOccasionListColumnManager.VisitOccasionColumnHeader In _listControl.Columns
                ' Columns 100 and 300 wide give a total of 400; on an 800-wide row they print as
                ' 200 and 600. CInt rounding can make the printed widths differ from the row width
                ' by a unit or so.
                Dim percentage = CDbl(col.Width) / totalWidth
                Dim w = CInt(percentage * rowBounds.Width)
                Dim userBounds = New Rectangle(xPos, rowBounds.Y, w, rowBounds.Height)
                ' Drawing into a rectangle wraps long titles inside the column's width.
                gfx.DrawString(col.Text, headerFont, Brushes.Black, userBounds)
                xPos += w
            Next
            headerFont.Dispose()
            myFont.Dispose()
        End Sub
    End Class

End Class
