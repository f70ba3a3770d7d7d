' Reads a file of WIFI scratch codes into a WIFIScratchCodeList and picks a parser from the file
' extension. ReadVisitorListFromFile lower-cases the extension, opens a timely operation, and
' sends .txt and .csv files to ImportTxtCvsFile and .xls and .xlsx files to ImportExcelFile. Both
' parsers take the key from the first column and skip entries whose key is blank. They mark each
' code active and read a second column as the date to use only when the router's UseDayCode is
' set. Progress is reported per row, and any exception is shown to the user and makes the result
' Nothing.
Imports System.IO
Imports SolveZo.BusinessObjects

Public Class ImportWIFIScratchCodeListManager

#Region " declarations "

    ''' <summary>
    ''' Only the constructor sets this field, and both parsers read its UseDayCode, so it must not
    ''' be Nothing when a file is parsed.
    ''' </summary>
    Private _router As SolveZo.BusinessObjects.RouterScratchCodes = Nothing  'to access from the private import methods

#End Region


#Region " import methods "

    Private Function ImportExcelFile(ByVal filePath As String, ByVal methodType As MethodType) As WIFIScratchCodeList

        Dim newWIFIScratchCodeList As WIFIScratchCodeList = New WIFIScratchCodeList

        'excel format:
        '1. key
        '2. date to use (only when day codes are used)
        Dim sheetIndex As Integer

        Dim workBook As New SmartXLS.WorkBook

        If methodType = MethodType.XLS Then
            workBook.read(filePath)
        ElseIf methodType = MethodType.XLSX Then
            workBook.readXLSX(filePath)
        End If

        'read sheet
        sheetIndex = 0      'set sheet index
        ' Only the first sheet is imported, and any further sheets are ignored.
        workBook.Sheet = sheetIndex     'get sheet by number/index

        Dim excelTable As DataTable
        excelTable = workBook.ExportDataTable

        'create import values
        'loop the rows
        Dim rowIndex As Int32 = 0
        Dim rowCount As Int32 = excelTable.Rows.Count
        Dim columnCount As Int32 = excelTable.Columns.Count

        Dim timer As DateTime = DateTime.Now

        Dim row As DataRow
        For Each row In excelTable.Rows

            rowIndex += 1
            ' Every row counts toward progress, including rows skipped for a blank key, so the
            ' last row reports rowCount of rowCount.
            ManagerApplication.Singleton.SetTimelyOperationProgress(rowIndex, rowCount)

            Dim tempKey As String = row(0).ToString.Trim
            If tempKey <> String.Empty Then

                Dim newWIFIScratchCode As New WIFIScratchCode
                newWIFIScratchCode.Key = tempKey

                If _router.UseDayCode = True Then
                    ' Title-casing turns lower-case month text such as "march" into "March" before
                    ' it is parsed by culture-dependent conversion.
                    Dim tempDate As String = Globalization.CultureInfo.CurrentCulture.TextInfo.ToTitleCase(row(1).ToString.Trim)
                    ' A cell holding an Excel date exports as its OLE Automation serial number,
                    ' and the fractional part is the time of day, so 2.5 gives midday of serial
                    ' day 2; text cells use culture parsing instead.
                    If IsNumeric(tempDate) Then
                        'convert date number to date value
                        newWIFIScratchCode.DateToUse = DateTime.FromOADate(Convert.ToDouble(tempDate))
                    Else
                        newWIFIScratchCode.DateToUse = Convert.ToDateTime(tempDate)
                    End If
                End If

                newWIFIScratchCode.IsActive = True

                newWIFIScratchCodeList.Add(newWIFIScratchCode)

            End If

        Next

        Return newWIFIScratchCodeList

    End Function

    Private Function ImportTxtCvsFile(ByVal filePath As String, ByVal methodType As MethodType) As WIFIScratchCodeList

        Dim newWIFIScratchCodeList As New WIFIScratchCodeList

        Dim streamReader As StreamReader

        Using fileStream As New FileStream(filePath, FileMode.Open, FileAccess.Read)

            streamReader = New StreamReader(fileStream, System.Text.Encoding.Default)

            ' Progress is reported against this fixed total rather than the real line count,
            ' because the file is read in a single pass.
            Dim expectedItemcount As Integer = 2000

            Dim currentItem As Integer
            Dim currentLine As String = streamReader.ReadLine
            Do While currentLine IsNot Nothing

                currentItem += 1
                ManagerApplication.Singleton.SetTimelyOperationProgress(currentItem, expectedItemcount)

                ' Blank lines still advance currentItem, so progress follows physical lines.
                If currentLine.Trim <> String.Empty Then

                    Dim componentsOfLine() As String
                    ' Both .txt and .csv are split on tabs, not commas, so a comma-separated line
                    ' stays whole and becomes one key.
                    componentsOfLine = currentLine.Split(ControlChars.Tab)

                    Dim tempKey As String = componentsOfLine(0).Trim
                    If tempKey <> String.Empty Then

                        Dim amountOfComponents As Integer = componentsOfLine.Length

                        Dim newWIFIScratchCode As New WIFIScratchCode
                        newWIFIScratchCode.Key = tempKey

                        ' Unlike the Excel parser, this path has no serial-number fallback. A line
                        ' without a tab has no index 1 and raises an exception, which
                        ' ReadVisitorListFromFile reports before returning Nothing.
                        If _router.UseDayCode = True Then
                            Dim tempDate As String = Globalization.CultureInfo.CurrentCulture.TextInfo.ToTitleCase(componentsOfLine(1).Trim)
                            newWIFIScratchCode.DateToUse = Convert.ToDateTime(tempDate)
                        End If

                        newWIFIScratchCode.IsActive = True

                        newWIFIScratchCodeList.Add(newWIFIScratchCode)

                    End If

                End If

                currentLine = streamReader.ReadLine
            Loop
        End Using
        Return newWIFIScratchCodeList
    End Function

#End Region

    ''' <summary>
    ''' Returns an empty list for an unrecognised extension, Nothing after a reported exception, and
    ''' otherwise the parsed codes.
    ''' </summary>
    Public Function ReadVisitorListFromFile(ByVal filePath As String) As WIFIScratchCodeList

        Dim newWIFIScratchCodeList As New WIFIScratchCodeList

        'extension of file:
        'txt - csv
        'excel
        Dim extension As String = LCase(Path.GetExtension(filePath))

        ' The Finally block ends this operation on every exit path, including the early Return
        ' Nothing.
        ManagerApplication.Singleton.BeginTimelyOperation(False)

        Try

            ' The extension is lowered before it is matched against the constants, which are
            ' all lower case.
            Select Case extension
                Case TXT_EXT
                    'tab delimeted
                    newWIFIScratchCodeList = ImportTxtCvsFile(filePath, MethodType.Automatic)
                Case CSV_EXT
                    'tab delimeted
                    newWIFIScratchCodeList = ImportTxtCvsFile(filePath, MethodType.Automatic)
                Case XLS_EXT
                    'excel workbook
                    newWIFIScratchCodeList = ImportExcelFile(filePath, MethodType.XLS)
                Case XLSX_EXT
                    'new excel workbook
                    newWIFIScratchCodeList = ImportExcelFile(filePath, MethodType.XLSX)
            End Select

        Catch ex As Exception
            ManagerApplication.Singleton.Resources.ShowException(ex, ManagerApplication.Singleton.Resources.Strings.ImportVisitorListManager_TextErrorWhenReadingTextfile)
            Return Nothing
        Finally

            ManagerApplication.Singleton.EndTimelyOperation()

        End Try

        Return newWIFIScratchCodeList

    End Function

    ''' <summary>
    ''' Shows the expected file-layout text with its macros expanded, under its own header.
    ''' </summary>
    Public Overridable Sub ShowFileFormatInfo()

        'should be moved to an other management area (file format setting management)

        With ManagerApplication.Singleton.Resources

            Dim message As String = ManagerApplication.Singleton.Resources.Strings.ImportWIFIScratchCodeListManager_TextTextFileFormatError
            message = .Strings.ApplyMacros(message)
            .ShowMessage(message, ManagerApplication.Singleton.Resources.Strings.ImportWIFIScratchCodeListManager_TextTextFileFormatErrorHeader)

        End With

    End Sub

    Public Sub New(ByVal router As SolveZo.BusinessObjects.RouterScratchCodes)
        _router = router
    End Sub

#Region " constants "

    Public Const TXT_EXT As String = ".txt"
    Public Const CSV_EXT As String = ".csv"
    Public Const XLS_EXT As String = ".xls"
    Public Const XLSX_EXT As String = ".xlsx"

#End Region

End Class
