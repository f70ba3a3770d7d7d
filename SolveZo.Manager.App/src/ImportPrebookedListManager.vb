' Imports a list of prebooked visits from a text, CSV or Excel file. Each usable row becomes a
' VisitOccasion with its visitor, host, times, user-defined field values and the currently
' selected location. ReadVisitorListFromFile chooses a reader by file extension and wraps it in a
' timely operation, which reports row progress and shows any exception. Both readers treat the
' first row as headers and match column names case-insensitively, both against fixed keys and
' against user-defined field names. They return Nothing when a header repeats. ShowFileFormatInfo
' builds the help message listing the user-defined columns that an import file may carry.
Imports Alnovik.ApplicationFramework
Imports Alnovik.BusinessServices.ValidationMessageFactory
Imports System.Text
Imports SolveZo.BusinessObjects
Imports SolveZo.Common
Imports System.IO
Imports System.Data
Imports SmartXLS

Public Class ImportPrebookedListManager : Inherits ImportVisitorListManager

  Public Overrides Sub ShowFileFormatInfo()

    Dim r As ManagerResources = ManagerApplication.Singleton.Resources
    ' The template holds a %g placeholder, which later receives the list of user-defined field
    ' names.
    Dim MessageText As String = ManagerApplication.Singleton.Resources.Strings.ImportPrebookedListManager_TextTextFileFormatError
    Dim listOfFields As String = String.Empty
    With ManagerApplication.Singleton.GlobalSettings.UserDefinedFields
      Dim AllUsedUserDefinedFields As List(Of UserDefinedField) = .GetAllFields(True)
      ' The computer name is read once, because each field's visibility is decided per client
      ' computer.
      Dim computerName As String = My.Computer.Name
      ' The outer loop walks the configured field order, so names appear in that order. The inner
      ' loop finds the matching field by a case-insensitive ID comparison.
      For Each fieldId As String In .FieldOrderIDList
        For Each UDField As UserDefinedField In AllUsedUserDefinedFields
          If UDField.Active Then
            If UDField.ID.ToLower() = fieldId.ToLower Then
              If UDField.IsVisibleForClient(computerName) Then
                ' Fields whose ID begins with "F" are left out of the listed columns.
                If Not UDField.ID.StartsWith("F") Then
                  ' VB string literals have no escape sequences, so each name is preceded by the
                  ' two characters backslash and n.
                  listOfFields = listOfFields & "\n" & UDField.Name
                End If
                ' The inner search stops only after a visible match. An inactive or hidden field
                ' with the same ID lets the scan go on.
                Exit For 'when is found field with ID skip
              End If
            End If
          End If
        Next

      Next
    End With

    ' With manual log-out forced, %g is filled with the extended text, and that text's own %g
    ' holds the field list. Otherwise the list goes straight into %g.
    If ManagerApplication.Singleton.GlobalSettings.ForceManualLogOut = True Then
      MessageText =
       MessageText.Replace("%g", ManagerApplication.Singleton.Resources.Strings.ImportPrebookedListManager_TextTextFileFormatErrorExtended.Replace("%g", listOfFields))
    Else
      MessageText = MessageText.Replace("%g", listOfFields)
    End If
    ' Macros are applied after substitution, so macros inside the inserted texts are expanded as
    ' well.
    MessageText = r.Strings.ApplyMacros(MessageText)
    r.ShowLargeMessage(MessageText, ManagerApplication.Singleton.Resources.Strings.ImportVisitorListManager_TextTextFileFormatErrorHeader)
  End Sub

  ''' <summary>
  ''' Read file with visitor list and create new list.
  ''' </summary>
  Public Function ReadVisitorListFromFile(ByVal filePath As String) As VisitOccasion.List
    Dim ResultList As New VisitOccasion.List
    ' The extension is lowercased, so the comparison with the extension constants does not depend
    ' on the case of the file name.
    Dim VisitorFileExtenstion As String = LCase(Path.GetExtension(filePath))

    ' The timely operation started here receives per-row progress from the readers and is always
    ' closed in the Finally block.
    ManagerApplication.Singleton.BeginTimelyOperation(False)
    Try
      ' Text and CSV files both use automatic delimiter detection from the header line.
      If VisitorFileExtenstion = TXT_EXT Then
        ResultList = ImportTxtCvsFile(filePath, MethodType.Automatic)
      ElseIf VisitorFileExtenstion = CSV_EXT Then
        ResultList = ImportTxtCvsFile(filePath, MethodType.Automatic)
      ElseIf VisitorFileExtenstion = XLS_EXT Then
        ResultList = ImportExcelFile(filePath, MethodType.XLS)
      ElseIf VisitorFileExtenstion = XLSX_EXT Then
        ResultList = ImportExcelFile(filePath, MethodType.XLSX)
      End If

    Catch ex As Exception
      ' Any exception from either reader is shown to the user and turned into a Nothing result. A
      ' Nothing returned by a reader for duplicate headers passes through unchanged.
      ManagerApplication.Singleton.Resources.ShowException(ex, ManagerApplication.Singleton.Resources.Strings.ImportVisitorListManager_TextErrorWhenReadingTextfile)
      Return Nothing
    Finally
      ' This runs on every path, including the early Return Nothing, so the progress display is
      ' always ended.
      ManagerApplication.Singleton.EndTimelyOperation()
    End Try
    Return ResultList
  End Function

  Public Function ImportExcelFile(ByVal filePath As String, ByVal methodType As MethodType) As VisitOccasion.List
    Dim HeadersList As New Dictionary(Of String, Integer)
    Dim ResultList As New VisitOccasion.List
    Dim UserDefinedFieldSettings As UserDefinedFieldSettings = ManagerApplication.Singleton.GlobalSettings.UserDefinedFields
    Dim allUserDefinedFields As List(Of UserDefinedField) = UserDefinedFieldSettings.GetAllFields(True)

    Dim workBook As New WorkBook
    If methodType = methodType.XLS Then
      ' The XLS and XLSX formats need different SmartXLS read calls. The method type chosen by the
      ' caller decides which one runs.
      workBook.read(filePath)
    ElseIf methodType = methodType.XLSX Then
      workBook.readXLSX(filePath)
    End If
    ' Only the first sheet is imported, and it is exported whole into a DataTable.
    workBook.Sheet = 0
    Dim CurrentDataTable As DataTable = workBook.ExportDataTable()

    Dim currentRowNumber As Integer = 0
    Dim numberOfRows As Integer = CurrentDataTable.Rows.Count
    Dim numberOfColums As Integer = CurrentDataTable.Columns.Count

    If CurrentDataTable.Rows.Count > 0 Then
      Dim FirstRow As DataRow = CurrentDataTable.Rows(0)
      For i As Integer = 0 To numberOfColums - 1
        ' Header keys are trimmed and lowercased, so "Name " and "NAME" count as the same column
        ' and trigger the duplicate message.
        If HeadersList.ContainsKey(FirstRow(i).ToString.Trim.ToLower) Then
          With ManagerApplication.Singleton.Resources
            .ShowMessage(.Strings.ImportPrebookedListManager_TextDuplicateColumn, .Strings.ImportPrebookedListManager_HeaderDuplicateColumn)
          End With
          Return Nothing
        Else
          ' Truly empty header cells are skipped. A cell holding only spaces passes this check and
          ' is stored under the key "", so a second such column is reported as a duplicate.
          If FirstRow(i).ToString <> String.Empty Then
            HeadersList.Add(FirstRow(i).ToString.Trim.ToLower, i)
          End If
        End If
      Next
    End If

    ' With no rows, or only blank headers, nothing can be matched and the method returns Nothing.
    If HeadersList.Count = 0 Then
      Return Nothing
    End If

    ' Data starts at row index 1, after the header row.
    For j As Integer = 1 To CurrentDataTable.Rows.Count - 1
      Dim CurrentRow As DataRow = CurrentDataTable.Rows(j)
      currentRowNumber += 1
      ' The total includes the header row. With 11 rows, progress runs from 1 to 10 of 11.
      ManagerApplication.Singleton.SetTimelyOperationProgress(currentRowNumber, numberOfRows)

      Dim Name As String = String.Empty
      Dim IDNumber As String = String.Empty
      Dim DepartmentName As String = String.Empty
      Dim Location As String = String.Empty

      Dim Phone As String = String.Empty
      Dim Email As String = String.Empty
      Dim CompanyName As String = String.Empty
      Dim CellPhone As String = String.Empty
      Dim Description As String = String.Empty
      Dim Citizenship As String = String.Empty
      Dim CarRegistrationNo As String = String.Empty
      Dim GroupName As String = String.Empty

      Dim Host As String = String.Empty
      Dim PrebookedDate As String = String.Empty
      Dim PrebookedTime As String = String.Empty
      Dim ValidDate As String = String.Empty
      Dim ValidTime As String = String.Empty


      If HeadersList.ContainsKey("name") Then
        ' Name and company are converted to title case using the current culture. The other fixed
        ' columns are only trimmed.
        Name = Globalization.CultureInfo.CurrentCulture.TextInfo.ToTitleCase(CurrentRow(HeadersList("name")).ToString.Trim)
      End If
      If HeadersList.ContainsKey("idnumber") Then
        IDNumber = CurrentRow(HeadersList("idnumber")).ToString.Trim
      End If
      If HeadersList.ContainsKey("department") Then
        DepartmentName = CurrentRow(HeadersList("department")).ToString.Trim
      End If
      If HeadersList.ContainsKey("location") Then
        Location = CurrentRow(HeadersList("location")).ToString.Trim
      End If
      If HeadersList.ContainsKey("phone") Then
        Phone = CurrentRow(HeadersList("phone")).ToString.Trim
      End If
      If HeadersList.ContainsKey("email") Then
        Email = CurrentRow(HeadersList("email")).ToString.Trim
      End If
      If HeadersList.ContainsKey("company") Then
        CompanyName = Globalization.CultureInfo.CurrentCulture.TextInfo.ToTitleCase(CurrentRow(HeadersList("company")).ToString.Trim)
      End If
      If HeadersList.ContainsKey("cellphone") Then
        CellPhone = CurrentRow(HeadersList("cellphone")).ToString.Trim
      End If
      If HeadersList.ContainsKey("description") Then
        Description = CurrentRow(HeadersList("description")).ToString.Trim
      End If
      If HeadersList.ContainsKey("citizenship") Then
        Citizenship = CurrentRow(HeadersList("citizenship")).ToString.Trim
      End If
      If HeadersList.ContainsKey("carregistrationno") Then
        CarRegistrationNo = CurrentRow(HeadersList("carregistrationno")).ToString.Trim
      End If
      If HeadersList.ContainsKey("groupname") Then
        GroupName = CurrentRow(HeadersList("groupname")).ToString.Trim
      End If

      If HeadersList.ContainsKey("host") Then
        Host = CurrentRow(HeadersList("host")).ToString.Trim
      End If
      If HeadersList.ContainsKey("prebookeddate") Then
        ' Excel date and time cells go through Helper before use, unlike the text import, which
        ' takes them raw.
        PrebookedDate = Helper.GetCorrectDate(CurrentRow(HeadersList("prebookeddate")).ToString.Trim)
      End If
      If HeadersList.ContainsKey("prebookedtime") Then
        PrebookedTime = Helper.GetCorrectTime(CurrentRow(HeadersList("prebookedtime")).ToString.Trim)
      End If
      If HeadersList.ContainsKey("validdate") Then
        ValidDate = Helper.GetCorrectDate(CurrentRow(HeadersList("validdate")).ToString.Trim)
      End If
      If HeadersList.ContainsKey("validtime") Then
        ValidTime = Helper.GetCorrectTime(CurrentRow(HeadersList("validtime")).ToString.Trim)
      End If

      Dim VisitOccasion As New VisitOccasion
      ' Excel rows need Name, Host and PrebookedDate, as do rows of the text import.
      ' Rows that fail the test are skipped without a message.
      If Name <> String.Empty AndAlso Host <> String.Empty AndAlso PrebookedDate <> String.Empty Then
        Dim visitor As New Visitor
        visitor.FullName = Name
        visitor.VisitorIDNumber = IDNumber
        visitor.Company = CompanyName
        visitor.CellPhone = CellPhone
        visitor.Phone = Phone
        visitor.Department = DepartmentName
        visitor.Email = Email
        visitor.Location = Location
        visitor.Description = Description
        visitor.Citizenship = Citizenship
        visitor.CarRegistrationNo = CarRegistrationNo

        Dim VisitOccasion1 As New VisitOccasion
        VisitOccasion1.Visitor = visitor
        VisitOccasion1.GroupName = GroupName
        VisitOccasion1.Host.FullName = Host
        ' CDate parses with the current culture. An empty time leaves "date " to parse, giving
        ' midnight of that date.
        VisitOccasion1.PrebookedTime.Value = CDate(PrebookedDate & " " & PrebookedTime)
        ' Without a valid date, the end of validity is computed by ValidDateManager from the
        ' prebooked time, which is passed as both the start and end value.
        If ValidDate.Trim = String.Empty Then
          'Apply calculated valid date
          Dim timeFrom As DateTime = CDate(PrebookedDate & " " & PrebookedTime)
          Dim timeTo As DateTime = CDate(PrebookedDate & " " & PrebookedTime)
          VisitOccasion1.ValidToTime.Value = ValidDateManager.ApplyVaildDates(ManagerApplication.Singleton.GlobalSettings, timeFrom, timeTo)
        Else
          ' A valid date without a valid time likewise parses to midnight of that date.
          VisitOccasion1.ValidToTime.Value = CDate(ValidDate & " " & ValidTime)
        End If
        For Each UserDefinedField As UserDefinedField In allUserDefinedFields

          ' User-defined columns are found by the field's display name, trimmed and lowercased the
          ' same way as the headers.
          If HeadersList.ContainsKey(UserDefinedField.Name.ToString.Trim.ToLower) Then
            ' For fields whose ID begins with "L", the cell text is looked up among the list
            ' field's values case-insensitively. The stored item is the match, not the raw text.
            If UserDefinedField.ID.StartsWith("L") Then
              Dim field As UserDefinedListField = CType(UserDefinedField, UserDefinedListField)
              Dim value = CurrentRow(HeadersList(UserDefinedField.Name.ToString.Trim.ToLower)).ToString.ToLower.Trim

              ' When no list value matches, FirstOrDefault yields Nothing, and that is what
              ' SetValue receives.
              Dim values =
                            field.List.Values.Where(Function(a) a.Value.ToLower = value).FirstOrDefault()

              VisitOccasion1.UDFValues.SetValue(UserDefinedFieldSettings, UserDefinedField, values)

            Else
              ' All other user-defined fields store the trimmed cell text as is.
              VisitOccasion1.UDFValues.SetValue(UserDefinedFieldSettings, UserDefinedField, CurrentRow(HeadersList(UserDefinedField.Name.ToString.Trim.ToLower)).ToString.Trim)
            End If
          End If

        Next

        Dim Location1 As New Location
        ' Every imported visit is assigned the location currently selected in the application,
        ' regardless of any location column.
        Location1.ID.Number = ManagerApplication.Singleton.SelectedLocationID
        VisitOccasion1.Location = Location1

        ResultList.Add(VisitOccasion1)
      Else
        ' Rows missing a required value are skipped without adding anything or counting as an
        ' error.
        Continue For



      End If
    Next

    Return ResultList
  End Function

  Public Function ImportTxtCvsFile(ByVal filePath As String, ByVal methodType As MethodType) As VisitOccasion.List
    Dim HeadersList As New Dictionary(Of String, Integer)
    Dim ResultList As New VisitOccasion.List
    Dim UserDefinedFieldSettings As UserDefinedFieldSettings = ManagerApplication.Singleton.GlobalSettings.UserDefinedFields
    Dim allUserDefinedFields As List(Of UserDefinedField) = UserDefinedFieldSettings.GetAllFields(True)

    ' Leaving the Using block, including through the early Return Nothing, closes the file stream.
    Using fs As New FileStream(filePath, FileMode.Open, FileAccess.Read)
      Dim currentRowNumber As Integer
      ' The total line count is not known in advance, so progress is reported against a fixed
      ' total of 2000.
      Dim numberOfRows As Integer = 2000
      Dim strLine As String
      Dim strHeaders() As String
      Dim autoDelimiter As Char = ","c

      ' Encoding.Default decodes the file with the system's default code page.
      Dim reader As New StreamReader(fs, System.Text.Encoding.Default)
      ' The first line is the header line. Its fields define the column indexes used for every
      ' later line.
      strLine = reader.ReadLine()

      If methodType = MethodType.CSVcommon Then
        strHeaders = strLine.Split(New Char() {","c})
      ElseIf methodType = MethodType.Tab Then
        strHeaders = strLine.Split(New Char() {ControlChars.Tab})
      ElseIf methodType = MethodType.Semicolon Then
        strHeaders = strLine.Split(New Char() {";"c})
      ElseIf methodType = MethodType.Automatic Then
        ' Detection order is tab, then semicolon, then comma. For "Name;Host;PrebookedDate" the
        ' delimiter becomes ";". A header that contains both a tab and a semicolon uses tab.
        If InStr(strLine, ControlChars.Tab) > 0 Then
          strHeaders = strLine.Split(New Char() {ControlChars.Tab})
          autoDelimiter = ControlChars.Tab
        ElseIf InStr(strLine, ";") > 0 Then
          strHeaders = strLine.Split(New Char() {";"c})
          autoDelimiter = ";"c
        Else
          strHeaders = strLine.Split(New Char() {","c})
        End If
      End If

      ' Split always returns at least one element, so this test holds whenever a header line was
      ' read.
      If strHeaders.Length > 0 Then
        For i As Integer = 0 To strHeaders.Length - 1
          ' Unlike the Excel reader, blank header fields are kept under the key "". In
          ' "Name,,Host,," the second empty field is reported as a duplicate, and the import
          ' returns Nothing.
          If HeadersList.ContainsKey(strHeaders(i).ToString.Trim.ToLower) Then
            With ManagerApplication.Singleton.Resources
              .ShowMessage(.Strings.ImportPrebookedListManager_TextDuplicateColumn, .Strings.ImportPrebookedListManager_HeaderDuplicateColumn)
            End With
            Return Nothing
          Else
            HeadersList.Add(strHeaders(i).ToString.Trim.ToLower, i)
          End If
        Next
      End If

      ' This reads the first data line. The loop below ends when ReadLine returns Nothing at end
      ' of file.
      strLine = reader.ReadLine()

      Do While strLine IsNot Nothing

        currentRowNumber += 1
        ' Blank lines are counted in progress even though they produce no visit.
        ManagerApplication.Singleton.SetTimelyOperationProgress(currentRowNumber, numberOfRows)
        If strLine.Trim <> String.Empty Then

          Dim strLines() As String = Nothing

          ' Split is plain, so quotes get no special handling. A delimiter inside a quoted value
          ' starts a new field.
          If methodType = MethodType.CSVcommon Then
            strLines = strLine.Split(New Char() {","c})
          ElseIf methodType = MethodType.Tab Then
            strLines = strLine.Split(New Char() {ControlChars.Tab})
          ElseIf methodType = MethodType.Semicolon Then
            strLines = strLine.Split(New Char() {";"c})
          ElseIf methodType = MethodType.Automatic Then
            ' Every line is split on the delimiter detected from the header line.
            strLines = strLine.Split(New Char() {autoDelimiter})
          End If

          Dim Name As String = String.Empty
          Dim IDNumber As String = String.Empty
          Dim DepartmentName As String = String.Empty
          Dim Location As String = String.Empty

          Dim Phone As String = String.Empty
          Dim Email As String = String.Empty
          Dim CompanyName As String = String.Empty
          Dim CellPhone As String = String.Empty
          Dim Description As String = String.Empty
          Dim Citizenship As String = String.Empty
          Dim CarRegistrationNo As String = String.Empty
          Dim GroupName As String = String.Empty

          Dim Host As String = String.Empty
          Dim PrebookedDate As String = String.Empty
          Dim PrebookedTime As String = String.Empty
          Dim ValidDate As String = String.Empty
          Dim ValidTime As String = String.Empty

          ' A data line with fewer fields than a used header's index makes this lookup throw,
          ' which ends the import at that line.
          If HeadersList.ContainsKey("name") Then
            Name = Globalization.CultureInfo.CurrentCulture.TextInfo.ToTitleCase(strLines(HeadersList("name")).ToString.Trim)
          End If
          If HeadersList.ContainsKey("idnumber") Then
            IDNumber = strLines(HeadersList("idnumber")).ToString.Trim
          End If
          If HeadersList.ContainsKey("department") Then
            DepartmentName = strLines(HeadersList("department")).ToString.Trim
          End If
          If HeadersList.ContainsKey("location") Then
            Location = strLines(HeadersList("location")).ToString.Trim
          End If
          If HeadersList.ContainsKey("phone") Then
            Phone = strLines(HeadersList("phone")).ToString.Trim
          End If
          If HeadersList.ContainsKey("email") Then
            Email = strLines(HeadersList("email")).ToString.Trim
          End If
          If HeadersList.ContainsKey("company") Then
            CompanyName = Globalization.CultureInfo.CurrentCulture.TextInfo.ToTitleCase(strLines(HeadersList("company")).ToString.Trim)
          End If
          If HeadersList.ContainsKey("cellphone") Then
            CellPhone = strLines(HeadersList("cellphone")).ToString.Trim
          End If
          If HeadersList.ContainsKey("description") Then
            Description = strLines(HeadersList("description")).ToString.Trim
          End If
          If HeadersList.ContainsKey("citizenship") Then
            Citizenship = strLines(HeadersList("citizenship")).ToString.Trim
          End If
          If HeadersList.ContainsKey("carregistrationno") Then
            CarRegistrationNo = strLines(HeadersList("carregistrationno")).ToString.Trim
          End If
          If HeadersList.ContainsKey("groupname") Then
            GroupName = strLines(HeadersList("groupname")).ToString.Trim
          End If

          If HeadersList.ContainsKey("host") Then
            Host = strLines(HeadersList("host")).ToString.Trim
          End If
          If HeadersList.ContainsKey("prebookeddate") Then
            ' Dates and times are taken as raw text here and are parsed by CDate with the current
            ' culture, without Helper normalisation.
            PrebookedDate = strLines(HeadersList("prebookeddate")).ToString.Trim
          End If
          If HeadersList.ContainsKey("prebookedtime") Then
            PrebookedTime = strLines(HeadersList("prebookedtime")).ToString.Trim
          End If
          If HeadersList.ContainsKey("validdate") Then
            ValidDate = strLines(HeadersList("validdate")).ToString.Trim
          End If
          If HeadersList.ContainsKey("validtime") Then
            ValidTime = strLines(HeadersList("validtime")).ToString.Trim
          End If

          ' These rows need the same three required values as the Excel import. Rows lacking any
          ' of them are skipped silently.
          If Name <> String.Empty AndAlso Host <> String.Empty AndAlso PrebookedDate <> String.Empty Then
            Dim visitor As New Visitor
            visitor.FullName = Name
            visitor.VisitorIDNumber = IDNumber
            visitor.Company = CompanyName
            visitor.CellPhone = CellPhone
            visitor.Phone = Phone
            visitor.Department = DepartmentName
            visitor.Email = Email
            visitor.Location = Location
            visitor.Description = Description
            visitor.Citizenship = Citizenship
            visitor.CarRegistrationNo = CarRegistrationNo
            Dim VisitOccasion As New VisitOccasion
            VisitOccasion.Visitor = visitor
            VisitOccasion.GroupName = GroupName
            VisitOccasion.Host.FullName = Host
            ' As in the Excel reader, an empty prebooked time parses to midnight of the given
            ' date.
            VisitOccasion.PrebookedTime.Value = CDate(PrebookedDate & " " & PrebookedTime)

            If ValidDate.Trim = String.Empty Then
              'Apply calculated valid date
              Dim timeFrom As DateTime = CDate(PrebookedDate & " " & PrebookedTime)
              Dim timeTo As DateTime = CDate(PrebookedDate & " " & PrebookedTime)
              ' The validity end is calculated from the prebooked time when no valid date column
              ' has a value.
              VisitOccasion.ValidToTime.Value = ValidDateManager.ApplyVaildDates(ManagerApplication.Singleton.GlobalSettings, timeFrom, timeTo)
            Else
              VisitOccasion.ValidToTime.Value = CDate(ValidDate & " " & ValidTime)
            End If

            For Each UserDefinedField As UserDefinedField In allUserDefinedFields

              ' User-defined columns are matched by field name. List fields, with an ID beginning
              ' "L", store the matching list value or Nothing, and the others store the trimmed
              ' text.
              If HeadersList.ContainsKey(UserDefinedField.Name.ToString.Trim.ToLower) Then
                If UserDefinedField.ID.StartsWith("L") Then
                  Dim field As UserDefinedListField = CType(UserDefinedField, UserDefinedListField)

                  Dim value = strLines(HeadersList(UserDefinedField.Name.ToString.Trim.ToLower)).ToString.ToLower.Trim

                  Dim values =
                                field.List.Values.Where(Function(a) a.Value.ToLower = value).FirstOrDefault()

                  VisitOccasion.UDFValues.SetValue(UserDefinedFieldSettings, UserDefinedField, values)

                Else
                  VisitOccasion.UDFValues.SetValue(UserDefinedFieldSettings, UserDefinedField, strLines(HeadersList(UserDefinedField.Name.ToString.Trim.ToLower)).ToString.Trim)
                End If
              End If

            Next

            Dim Location1 As New Location
            ' The selected location from the application is applied to each visit.
            Location1.ID.Number = ManagerApplication.Singleton.SelectedLocationID
            VisitOccasion.Location = Location1
            ResultList.Add(VisitOccasion)
          End If
        End If
        ' Each pass ends by reading the next line. This also happens for blank lines, which would
        ' otherwise repeat forever.
        strLine = reader.ReadLine()
      Loop
    End Using

    ' Lines that failed the required-value test are absent, so the list may be empty even when the
    ' file has data lines.
    Return ResultList
  End Function

End Class
