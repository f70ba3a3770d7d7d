' Writes a visitor time report to a new .xls workbook with SmartXLS, saves it under the user's
' local application data folder and opens it. CreateExcelFile stores the grand-total string and
' sizes the columns. It then styles and fills the headings and writes the body in that order.
' DrawPart walks the visits grouped by visitor ID, adds a sum row after each group and an optional
' grand-total row at the end. The row field is shared between HeadingText and DrawPart, and column
' stays 0, so the offsets are plain columns A to F.
Imports SmartXLS
Imports SolveZo.BusinessObjects
Imports Alnovik.BusinessServices

Public Class TimeReportExcelSheetViewRender
#Region "private"
    ''' <summary>
    ''' Joined with a timestamp, so each file lands in a SolveZo folder as VisitorTimeReport plus
    ''' yyyyMMdd_HHmmss plus .xls; two reports made in the same second get the same path.
    ''' </summary>
    Private Const EXCELSHEET_NAME As String = "\SolveZo\VisitorTimeReport"
    Dim row As Integer = 0
    Dim column As Integer = 0
    ''' <summary>
    ''' Grand-total text placed below the last group; when it is empty that row is left out.
    ''' </summary>
    Private _strAllVisitorHours As String = String.Empty
#End Region

#Region "Public"
    Public Sub CreateExcelFile(ByVal visitorInfoList As List(Of VisitOccasion), ByVal strAllVisitorHours As String)
        _strAllVisitorHours = strAllVisitorHours
        Try
            'create worksheet
            Dim excelSheet As New WorkBook

            Dim savePath As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & EXCELSHEET_NAME & DateTime.Now.ToString("yyyyMMdd_HHmmss") & ".xls"
            ' Creates the SolveZo folder if it does not exist yet, so the first write has a
            ' directory to save into.
            IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(savePath))
            excelSheet.setSheetName(0, VisitorTimeReportApplication.Singleton.Resources.Strings.VisitorTimeReport_hdrTopInfoHeaderText)
            excelSheet.Sheet = 0

            AutoResizeColumn(excelSheet)
            HeadingStyleSetUp(excelSheet)
            HeadingText(excelSheet)
            DrawPart(excelSheet, visitorInfoList, savePath)
        Catch ex As Exception

            ' The inner exception text is added to the logged message, or the word Nothing when
            ' there is none.
            Dim strInnerException As String = " InnerException : Nothing"
            If ex.InnerException IsNot Nothing Then
                strInnerException = String.Format(" InnerException : {0}", ex.InnerException.ToString)

            End If

            LogEvent.AddEventLog(Me, "Time Report CreateExcelFile :" & ex.Message & strInnerException, "SolveZo", EventLogEntryType.Information, 0)

            MessageBox.Show(ex.Message, "Information", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        End Try
    End Sub


    ''' <summary>
    ''' Gives columns A to F (indexes 0 to 5) one fixed width; nothing is measured from the cell
    ''' contents.
    ''' </summary>
    Public Sub AutoResizeColumn(ByVal excelSheet As WorkBook)
        Dim col As Integer = 0
        While col <= 5
            excelSheet.setColWidth(col, 6912)
            col += 1
        End While
    End Sub

    ''' <summary>
    ''' Selects the range, reads its style, changes font, alignment and bottom border, and writes
    ''' the style back, so only the selected cells change. The row height is always applied to row
    ''' 0, also when a later range such as the grand-total row is styled.
    ''' </summary>
    Public Sub HeadingStyleSetUp(ByVal excelSheet As WorkBook, Optional ByVal range As String = "A1:F1")
        'setup heading style first.
        excelSheet.setSelection(range)
        Dim rs As RangeStyle = excelSheet.getRangeStyle

        rs.FontName = "Arial"
        rs.FontSize = 210
        rs.FontColor = Color.Black.ToArgb
        rs.VerticalAlignment = 0
        rs.BottomBorder = 2
        rs.FontBold = True
        excelSheet.setRangeStyle(rs)
        excelSheet.setRowHeight(0, 478) '2 lines
    End Sub

    Public Sub HeadingText(ByVal excelSheet As WorkBook)
        row = 0
        With VisitorTimeReportApplication.Singleton.Resources.Strings
            excelSheet.setText(row, column, .VisitorTimeReport_lblVisitorName)
            excelSheet.setText(row, column + 1, .VisitorTimeReport_lblVisitorCompany)
            excelSheet.setText(row, column + 2, .VisitorTimeReport_hostName)
            excelSheet.setText(row, column + 3, .VisitorTimeReport_lblVisitorFromDate)
            excelSheet.setText(row, column + 4, .VisitorTimeReport_lblVisitToDate)
            excelSheet.setText(row, column + 5, .VisitorTimeReport_timePerVisit)
        End With
    End Sub

    Public Sub DrawPart(ByVal excelSheet As WorkBook, ByVal list As List(Of VisitOccasion), ByVal savePath As String)

        Dim strTotal As String
        Dim previousName As String
        Dim previousHostName As String
        With VisitorTimeReportApplication.Singleton.Resources.Strings
            ' Taken when the list has items; an empty list still saves and opens a sheet with only
            ' the headings.
            If list.Count <> "&H0" Then
                ' Seeding with the first visitor's ID puts the first item in the same-visitor
                ' branch, and the empty previousName makes that first row fully written. Groups
                ' are runs of equal visitor IDs, so the list must arrive ordered by visitor.
                Dim previousId As Integer = CInt(list(0).Visitor.ID.Number)
                strTotal = String.Empty
                previousName = String.Empty
                previousHostName = String.Empty
                row = 1
                For Each visitor As VisitOccasion In list
                    If previousId = visitor.Visitor.ID.Number Then
                        ' Name and company appear only on a visitor's first row; later rows repeat
                        ' the host only when it changes, otherwise they carry only times and
                        ' duration.
                        If visitor.Visitor.FullName <> previousName Then
                            excelSheet.setText(row, column, visitor.Visitor.FullName)
                            excelSheet.setText(row, column + 1, visitor.Visitor.Company)
                            excelSheet.setText(row, column + 2, visitor.Host.FullName)
                            excelSheet.setText(row, column + 3, visitor.LoginTime.ToFormatString(True))
                            excelSheet.setText(row, column + 4, visitor.LogoutTime.ToFormatString(True))
                            excelSheet.setText(row, column + 5, visitor.VisitorHoursPerVisit)
                        Else
                            If visitor.Host.FullName <> previousHostName Then
                                excelSheet.setText(row, column + 2, visitor.Host.FullName)
                                excelSheet.setText(row, column + 3, visitor.LoginTime.ToFormatString(True))
                                excelSheet.setText(row, column + 4, visitor.LogoutTime.ToFormatString(True))
                                excelSheet.setText(row, column + 5, visitor.VisitorHoursPerVisit)
                            Else
                                excelSheet.setText(row, column + 3, visitor.LoginTime.ToFormatString(True))
                                excelSheet.setText(row, column + 4, visitor.LogoutTime.ToFormatString(True))
                                excelSheet.setText(row, column + 5, visitor.VisitorHoursPerVisit)
                            End If
                        End If
                        previousId = CInt(visitor.Visitor.ID.Number)
                        ' Each later row overwrites strTotal, so the group's last row decides the
                        ' total shown in its sum row.
                        strTotal = visitor.VisitorTotalHours
                        previousName = visitor.Visitor.FullName
                        previousHostName = visitor.Host.FullName
                    Else
                        ' On a new visitor ID the previous group's sum goes on the current row and
                        ' one blank row follows. Example: visitor A with two visits and B with one
                        ' fill rows 1 and 2, A's sum on row 3, B on row 5 and B's sum on row 6.
                        excelSheet.setText(row, column + 4, .VisitorTimeReport_sumFor + previousName)
                        excelSheet.setText(row, column + 5, strTotal)
                        row = row + 2
                        excelSheet.setText(row, column, visitor.Visitor.FullName)
                        excelSheet.setText(row, column + 1, visitor.Visitor.Company)
                        excelSheet.setText(row, column + 2, visitor.Host.FullName)
                        excelSheet.setText(row, column + 3, visitor.LoginTime.ToFormatString(True))
                        excelSheet.setText(row, column + 4, visitor.LogoutTime.ToFormatString(True))
                        excelSheet.setText(row, column + 5, visitor.VisitorHoursPerVisit)
                        strTotal = visitor.VisitorHoursPerVisit
                        previousName = visitor.Visitor.FullName
                        previousHostName = visitor.Host.FullName
                        previousId = CInt(visitor.Visitor.ID.Number)
                    End If

                    row = row + 1
                    excelSheet.write(savePath)
                Next

                ' The last group never sees an ID change inside the loop, so its sum row is
                ' written here.
                excelSheet.setText(row, column + 4, .VisitorTimeReport_sumFor + previousName)
                excelSheet.setText(row, column + 5, strTotal)

                If Not String.IsNullOrEmpty(_strAllVisitorHours) Then
                    row += 2

                    excelSheet.setText(row, column + 4, .VisitorTimeReport_sumOfAllVisits)
                    excelSheet.setText(row, column + 5, _strAllVisitorHours)

                    ' row is zero-based while A1 notation counts from 1, hence row + 1: row 9
                    ' styles E10:F10.
                    HeadingStyleSetUp(excelSheet, String.Format("E{0}:F{1}", row + 1, row + 1))
                End If

                excelSheet.write(savePath)
                ' Opens the saved file with the program the shell associates with .xls.
                Process.Start(savePath)
            Else
                excelSheet.write(savePath)
                Process.Start(savePath)
            End If
        End With

    End Sub


#End Region
End Class
