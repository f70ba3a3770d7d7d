Imports System.IO
Imports SolveZo.BusinessObjects
Imports SolveZo.Common

''' <summary>
''' Reads visitors from a text, CSV or Excel file whose first row names the columns (name, company,
''' email, phone, cellphone, department, location, description, idnumber, citizenship,
''' carregistrationno). ImportPrebookedListManager reads prebooked visits the same way.
''' </summary>
Public Class ImportVisitorListManager

    Protected Const TXT_EXT As String = ".txt"
    Protected Const CSV_EXT As String = ".csv"
    Protected Const XLS_EXT As String = ".xls"
    Protected Const XLSX_EXT As String = ".xlsx"

    ''' <summary>
    ''' Tells the user which columns the file may have.
    ''' </summary>
    Public Overridable Sub ShowFileFormatInfo()
        Dim r As ManagerResources = ManagerApplication.Singleton.Resources
        Dim text As String = "name, company, email, phone, cellphone, department, location, description, idnumber, citizenship, carregistrationno"
        r.ShowLargeMessage(text, r.Strings.ImportVisitorListManager_TextTextFileFormatErrorHeader)
    End Sub

    ''' <summary>
    ''' The visitors of the file; rows without a name are left out. Nothing when it can't be read.
    ''' </summary>
    Public Function ReadVisitorsFromFile(ByVal filePath As String) As Visitor.List
        Dim rows As List(Of Dictionary(Of String, String))
        Try
            rows = ReadRows(filePath)
        Catch ex As Exception When TypeOf ex Is IOException OrElse TypeOf ex Is InvalidDataException
            ManagerApplication.Singleton.Resources.ShowException(ex, ManagerApplication.Singleton.Resources.Strings.ImportVisitorListManager_TextErrorWhenReadingTextfile)
            Return Nothing
        End Try
        Dim result As New Visitor.List
        For Each row As Dictionary(Of String, String) In rows
            Dim v As New Visitor
            v.FullName = Cell(row, "name")
            If v.FullName = String.Empty Then Continue For
            v.Company = Cell(row, "company")
            v.Email = Cell(row, "email")
            v.Phone = Cell(row, "phone")
            v.CellPhone = Cell(row, "cellphone")
            v.Department = Cell(row, "department")
            v.Location = Cell(row, "location")
            v.Description = Cell(row, "description")
            v.VisitorIDNumber = Cell(row, "idnumber")
            v.Citizenship = Cell(row, "citizenship")
            v.CarRegistrationNo = Cell(row, "carregistrationno")
            result.Add(v)
        Next
        Return result
    End Function

    Private Shared Function Cell(ByVal row As Dictionary(Of String, String), ByVal column As String) As String
        Dim value As String = Nothing
        Return If(row.TryGetValue(column, value), value, String.Empty)
    End Function

    ''' <summary>
    ''' The rows after the header row, each by lower-case column name.
    ''' </summary>
    Protected Function ReadRows(ByVal filePath As String) As List(Of Dictionary(Of String, String))
        Dim lines As New List(Of String())
        Select Case Path.GetExtension(filePath).ToLower
            Case XLS_EXT, XLSX_EXT
                Dim book As New SmartXLS.WorkBook
                If Path.GetExtension(filePath).ToLower = XLS_EXT Then book.read(filePath) Else book.readXLSX(filePath)
                book.Sheet = 0
                For Each dr As DataRow In book.ExportDataTable.Rows
                    lines.Add(dr.ItemArray.Select(Function(o) Convert.ToString(o)).ToArray)
                Next
            Case Else
                Dim sep As Char = ","c
                For Each line As String In File.ReadAllLines(filePath, System.Text.Encoding.Default)
                    If line.Trim = String.Empty Then Continue For
                    ' The delimiter is taken from the header line and used for every line.
                    If lines.Count = 0 Then sep = If(line.Contains(ControlChars.Tab), ControlChars.Tab, If(line.Contains(";"), ";"c, ","c))
                    lines.Add(line.Split(sep))
                Next
        End Select
        Dim rows As New List(Of Dictionary(Of String, String))
        If lines.Count = 0 Then Return rows
        Dim header As String() = lines(0).Select(Function(h) h.Trim.ToLower).ToArray
        For i As Integer = 1 To lines.Count - 1
            Dim row As New Dictionary(Of String, String)
            For c As Integer = 0 To Math.Min(header.Length, lines(i).Length) - 1
                If header(c) <> String.Empty Then row(header(c)) = lines(i)(c).Trim
            Next
            rows.Add(row)
        Next
        Return rows
    End Function

End Class
