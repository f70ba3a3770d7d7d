' Builds lists of Host records for the manager application from directory servers and from text or
' spreadsheet files, and lists a directory's organizational units for display. The Validate*
' methods dispose and rebuild the shared LdapConnection con and bind it. The GetOrgUnitsTivoli,
' GetOrgUnitsADSSL and GetOrgUnitseDirectory methods and the two SearchRequest-based property
' readers then reuse that bound connection, while the DirectoryEntry-based methods open and
' dispose their own entries on each call. File import enters through ReadHostListFromFile, which
' chooses the text or spreadsheet parser by extension; each parser maps lowercase header names to
' column positions and turns every row with a name into a Host. Long reads run between
' BeginTimelyOperation and EndTimelyOperation with progress updates, and failures are shown to the
' user and reported to the caller as Nothing.
Imports System.IO
Imports System.Globalization
Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices
Imports Alnovik.BusinessServices
Imports SmartXLS
Imports System.DirectoryServices.Protocols
Imports System.Net
Imports System
Imports System.DirectoryServices
Imports System.Security.Cryptography.X509Certificates
Imports SolveZo.Common


''' <summary>
''' Extends the business-services import manager with the user-facing parts: progress reporting and
''' error dialogs through ManagerApplication.Singleton, file parsing, and directory browsing over
''' either System.DirectoryServices or the LDAP protocol classes.
''' </summary>
Public Class ImportHostListManager
    Inherits SolveZo.BusinessServices.ImportHostListManager
    ''' <summary>
    ''' These extensions are compared with the lowercased result of Path.GetExtension in
    ''' ReadHostListFromFile, so ".TXT" and ".Csv" also match. ".txt" and ".csv" go to the same text
    ''' parser, and the delimiter there comes from the method type rather than from the extension.
    ''' </summary>
    Private Const TXT_EXT As String = ".txt"
    Private Const CSV_EXT As String = ".csv"
    Private Const XLS_EXT As String = ".xls"
    Private Const XLSX_EXT As String = ".xlsx"

#Region " Import from Active Directory "
    ''' <summary>
    ''' Shared by every instance and by the shared Validate* methods. Each validate call disposes
    ''' the previous connection and stores a new one here, and the SearchRequest-based methods below
    ''' send their requests on whatever connection this holds at that moment, so one of the validate
    ''' methods has to succeed first.
    ''' </summary>
    Public Shared con As LdapConnection

    ''' <summary>
    ''' Reads every person account under the given domain through the current process credentials
    ''' and maps each account that has a displayName to a Host. Returns Nothing after showing an
    ''' error if anything fails, so the caller gets either a complete list or none at all.
    ''' </summary>
    Public Function ReadHostListFromAD(ByVal domain As String) As BusinessObjects.Host.List
        Dim readHostList As New BusinessObjects.Host.List
        Dim directorySearcher As DirectorySearcher = Nothing
        Dim directoryEntry As DirectoryEntry = Nothing
        Try

            ManagerApplication.Singleton.BeginTimelyOperation(False)
            directoryEntry = New DirectoryEntry("LDAP://" & domain)
            directorySearcher = New DirectorySearcher(directoryEntry)
            ' Requiring objectCategory=person as well as objectClass=user leaves out computer
            ' accounts, which also carry the user object class in Active Directory.
            directorySearcher.Filter = "(&(objectClass=user)(objectCategory=person))"
            ' A non-zero PageSize makes the searcher page through results, so FindAll returns more
            ' entries than a single server reply would allow.
            directorySearcher.PageSize = 1000

            ' The SearchResultCollection holds unmanaged resources, so the Using releases it as
            ' soon as the loop ends, even when an exception leaves the loop early.
            Using allResults As SearchResultCollection = directorySearcher.FindAll
            Dim allResultCount = allResults.Count
            Dim count As Integer = 0
            For Each result As SearchResult In allResults
                count += 1
                ' Progress counts every result, including accounts skipped for lacking a
                ' displayName, so with 250 results the bar reaches 250 of 250 however many hosts
                ' are kept.
                ManagerApplication.Singleton.SetTimelyOperationProgress(count, allResultCount)

                Dim dirEntry As DirectoryEntry = result.GetDirectoryEntry
                Dim displayName = GetProperty(dirEntry, "displayName")
                ' GetProperty returns an empty string both when the attribute is missing and when
                ' reading it throws, so either case skips the account.
                If displayName <> String.Empty Then

                    Dim host As New BusinessObjects.Host
                    ' Given name and surname are joined with a single space: "Ann" and "Lee" give
                    ' "Ann Lee". When both are empty the result is " ", which trims to empty and
                    ' falls back to displayName. When only one is present, the value keeps its
                    ' extra space, for example "Ann ".
                    host.FullName = GetProperty(dirEntry, "givenName") & " " & GetProperty(dirEntry, "sn")
                    If host.FullName.Trim = String.Empty Then
                        host.FullName = displayName
                    End If
                    host.Email = GetProperty(dirEntry, "mail")
                    host.PhoneNumber = GetProperty(dirEntry, "telephoneNumber")
                    host.CellPhone = GetProperty(dirEntry, "mobile")
                    host.Company = GetProperty(dirEntry, "company")
                    host.UserName = GetProperty(dirEntry, "sAMAccountName")
                    ' objectGUID comes back as a 16-byte array, and the Guid constructor reads
                    ' that array in the byte order that Active Directory stores.
                    host.ADGUID = New Guid(GetGuidProperty(dirEntry, "objectGUID"))

                    ' Every host gets the search root that was queried, not the path of its own
                    ' account entry.
                    host.DNPath = "LDAP://" & domain
                    readHostList.Add(host)

                End If
            Next
            End Using
        Catch ex As Exception
            ' A single failing account ends the whole read: the partial list is discarded and
            ' Nothing is returned.
            ManagerApplication.Singleton.Resources.ShowException(ex, ManagerApplication.Singleton.Resources.Strings.ImportHostListManager_TextErrorWhenReadingAD)
            Return Nothing
        Finally
            ' Runs on success and on failure, so the searcher and the root entry are always
            ' released, and the progress operation opened at the start of the Try is always
            ' closed.
            If Not directorySearcher Is Nothing Then directorySearcher.Dispose()
            If Not directoryEntry Is Nothing Then directoryEntry.Dispose()
            ManagerApplication.Singleton.EndTimelyOperation()
        End Try
        Return readHostList
    End Function

    ''' <summary>
    ''' Returns the first value of a directory attribute as text, or an empty string when the
    ''' attribute is missing, has no values, holds Nothing, or reading it throws. For multi-valued
    ''' attributes, only the first value is used.
    ''' </summary>
    Private Function GetProperty(ByVal de As DirectoryEntry, ByVal propName As String) As String
        Try
            ' A name carrying the fixed-value marker is treated as a literal rather than as an
            ' attribute. "{%FIXED_VALUE%}[Visitor]" loses the marker and both brackets and returns
            ' "Visitor" without touching the directory.
            If propName.Contains("{%FIXED_VALUE%}") Then
                Return propName.Replace("{%FIXED_VALUE%}", "").Replace("[", "").Replace("]", "")
            End If
            ' Properties(propName) returns an empty collection for an attribute that the entry
            ' does not have, so Count = 0 is the normal "not present" case.
            Dim col As PropertyValueCollection = de.Properties(propName)
            If col.Count > 0 Then
                Dim val = col.Item(0)
                If val IsNot Nothing Then
                    Return val.ToString
                End If
            End If
        Catch ex As Exception
        End Try
        Return String.Empty
    End Function
    ''' <summary>
    ''' Returns the first value of a binary attribute as a byte array, or Nothing when the attribute
    ''' is absent or has no value, or when reading or casting it throws.
    ''' </summary>
    Private Function GetGuidProperty(ByVal de As DirectoryEntry, ByVal propName As String) As Byte()
        Try
            Dim col As PropertyValueCollection = de.Properties(propName)
            If col.Count > 0 Then
                Dim val = col.Item(0)
                If val IsNot Nothing Then
                    ' The cast succeeds only when the stored value is already a byte array. Any
                    ' other type throws here, the empty Catch takes it, and Nothing is returned.
                    Return CType(val, Byte())
                End If
            End If
        Catch ex As Exception
        End Try
        Return Nothing
    End Function

#End Region

#Region "Import known format from file"
    ''' <summary>
    ''' Reads the first worksheet of an .xls or .xlsx file into a DataTable and treats its first row
    ''' as the header. Returns Nothing when two headers collide or no usable header exists, and
    ''' otherwise returns a list that can be empty.
    ''' </summary>
    Private Function ImportExcelFile(ByVal filePath As String, ByVal methodType As MethodType) As BusinessObjects.Host.List
        Dim readHostList As New BusinessObjects.Host.List

        'Import to datatable
        Dim wb As WorkBook = New WorkBook()
        ' Only XLS and XLSX load anything. Any other method type leaves the workbook empty, and
        ' the empty result then falls into the "no columns" return below.
        If methodType = MethodType.XLS Then
            wb.read(filePath)
        ElseIf methodType = MethodType.XLSX Then
            wb.readXLSX(filePath)
        End If
        ' Only the first sheet is exported. Data on any later sheet is never read.
        wb.Sheet = 0
        Dim dt As DataTable = wb.ExportDataTable


        Dim count As Integer = 0
        Dim totalRecords As Integer = dt.Rows.Count
        Dim totalColumn As Integer = dt.Columns.Count

        Dim dictionary As New Dictionary(Of String, Integer)
        'Check for header
        If dt.Rows.Count > 0 Then
            ' The exported table is expected to hold the header text as its first data row. That
            ' is why header cells are read from row 0 and data starts at index 1.
            Dim header As DataRow = dt.Rows(0)
            For i = 0 To totalColumn - 1
                ' Keys are trimmed and lowercased before the duplicate test, so "Email" and "
                ' email " collide and stop the import with a message instead of one column
                ' silently replacing the other.
                If dictionary.ContainsKey(header(i).ToString.Trim.ToLower) Then
                    With ManagerApplication.Singleton.Resources
                        .ShowMessage( _
                            .Strings.ImportPrebookedListManager_TextDuplicateColumn, _
                            .Strings.ImportPrebookedListManager_HeaderDuplicateColumn _
                            )
                    End With
                    Return Nothing
                End If
                ' Header cells whose text is empty are not mapped. Their columns are ignored, and
                ' several empty headers do not count as duplicates.
                If header(i).ToString <> String.Empty Then
                    dictionary.Add(header(i).ToString.Trim.ToLower, i)
                End If
            Next
        End If

        ' An empty sheet or a header row with nothing usable returns Nothing rather than an empty
        ' list. ReadHostListFromFile passes Nothing on unchanged, so callers must handle both
        ' results.
        If dictionary.Count = 0 Then
            'No matching columns
            Return Nothing
        End If

        ' Data rows start after the header. With a 101-row table, rows 1 through 100 are read and
        ' progress runs from 1 to 100 against a total of 101.
        For index = 1 To dt.Rows.Count - 1
            Dim row As DataRow = dt.Rows(index)
            count += 1
            ManagerApplication.Singleton.SetTimelyOperationProgress(count, totalRecords)
            Dim name As String = String.Empty
            Dim department As String = String.Empty
            Dim location As String = String.Empty
            Dim telephone As String = String.Empty
            Dim email As String = String.Empty
            Dim company As String = String.Empty
            Dim cellphone As String = String.Empty
            Dim description As String = String.Empty
            Dim idnumber As String = String.Empty
            Dim carregistrationno = String.Empty
            Dim postcode = String.Empty
            Dim address As String = String.Empty
            Dim city As String = String.Empty
            Dim country As String = String.Empty
            Dim userid As String = String.Empty
            Dim rfidno As String = String.Empty
            ' Column matching uses exact lowercase keys: name, department, location, telephone,
            ' email, company, cellphone, description, idnumber, userid, postcode, address, city,
            ' country, rfidno and carregistrationno. Headers with any other text are ignored, and
            ' a missing column leaves its field empty.
            If dictionary.ContainsKey("name") Then
                ' Names are title-cased with the current culture, so "jane doe" becomes "Jane
                ' Doe", while a word written entirely in capitals is left as it is.
                name = CultureInfo.CurrentCulture.TextInfo.ToTitleCase(row(dictionary.Item("name")).ToString.Trim)
            End If
            If dictionary.ContainsKey("department") Then
                department = row(dictionary.Item("department")).ToString.Trim
            End If
            If dictionary.ContainsKey("location") Then
                location = row(dictionary.Item("location")).ToString.Trim
            End If
            If dictionary.ContainsKey("telephone") Then
                telephone = row(dictionary.Item("telephone")).ToString.Trim
            End If
            If dictionary.ContainsKey("email") Then
                email = row(dictionary.Item("email")).ToString.Trim
            End If
            If dictionary.ContainsKey("company") Then
                ' Company gets the same title-casing as the name, and every other field is only
                ' trimmed.
                company = CultureInfo.CurrentCulture.TextInfo.ToTitleCase(row(dictionary.Item("company")).ToString.Trim)
            End If
            If dictionary.ContainsKey("cellphone") Then
                cellphone = row(dictionary.Item("cellphone")).ToString.Trim
            End If
            If dictionary.ContainsKey("description") Then
                description = row(dictionary.Item("description")).ToString.Trim
            End If
            If dictionary.ContainsKey("idnumber") Then
                idnumber = row(dictionary.Item("idnumber")).ToString.Trim
            End If
            If dictionary.ContainsKey("userid") Then
                userid = row(dictionary.Item("userid")).ToString.Trim
            End If
            If dictionary.ContainsKey("postcode") Then
                postcode = row(dictionary.Item("postcode")).ToString.Trim
            End If
            If dictionary.ContainsKey("address") Then
                address = row(dictionary.Item("address")).ToString.Trim
            End If
            If dictionary.ContainsKey("city") Then
                city = row(dictionary.Item("city")).ToString.Trim
            End If
            If dictionary.ContainsKey("country") Then
                country = row(dictionary.Item("country")).ToString.Trim
            End If
            If dictionary.ContainsKey("rfidno") Then
                rfidno = row(dictionary.Item("rfidno")).ToString.Trim
            End If
            If dictionary.ContainsKey("carregistrationno") Then
                carregistrationno = row(dictionary.Item("carregistrationno")).ToString.Trim
            End If
            ' A row counts as a host only when its name cell, after trimming, is not empty. Rows
            ' without a name are dropped even if other cells are filled.
            If name <> String.Empty Then
                Dim host As New BusinessObjects.Host
                host.FullName = name
                host.Email = email
                host.PhoneNumber = telephone
                host.Department = department
                host.Location = location
                host.Company = company
                host.CellPhone = cellphone
                host.Postcode = postcode
                host.Address = address
                host.City = city
                host.Country = country

                'username,password, idnumber and rfidcode are temporary for each new log created
                host.UserName = userid
                host.CarRegistrationNo = carregistrationno
                host.IDNumber = idnumber
                host.RFIDCode = rfidno
                readHostList.Add(host)
            End If
        Next

        Return readHostList
    End Function
    ''' <summary>
    ''' Parses a delimited text file whose first line is the header and turns each non-blank line
    ''' with a name into a Host. Uses the same column names and the same field rules as the
    ''' spreadsheet parser.
    ''' </summary>
    Private Function ImportTxtCvsFile(ByVal filePath As String, ByVal methodType As MethodType) As BusinessObjects.Host.List
        Dim readHostList As New BusinessObjects.Host.List

        Using fs As FileStream = New FileStream(filePath, IO.FileMode.Open, System.IO.FileAccess.Read)
            ' The bytes are decoded with Encoding.Default, which is the system's code page on .NET
            ' Framework rather than UTF-8 detection.
            Dim r As StreamReader = New StreamReader(fs, System.Text.Encoding.Default)

            Dim count As Integer = 0
            ' The number of lines is not known before the file is read line by line, so progress
            ' is reported against a fixed total of 2000.
            Dim totalRecords As Integer = 2000
            'Check for header
            Dim headerLine = r.ReadLine
            Dim columns As String() = Nothing
            Dim autoDelimiter As Char = ","c
            ' CSVcommon always splits on commas and Tab always splits on tabs. Any other method
            ' type leaves columns as Nothing, so this method expects one of those two or
            ' Automatic.
            If methodType = MethodType.CSVcommon Then
                columns = headerLine.Split(",")
            ElseIf methodType = MethodType.Tab Then
                columns = headerLine.Split(ControlChars.Tab)
            ElseIf methodType = MethodType.Automatic Then
                ' Automatic mode splits on tabs when the header line contains a tab and on
                ' commas otherwise. Every data line is split the same way.
                If InStr(headerLine, ControlChars.Tab) > 0 Then
                    columns = headerLine.Split(ControlChars.Tab)
                    autoDelimiter = ControlChars.Tab
                Else
                    columns = headerLine.Split(",")
                End If
            End If

            ' Maps each trimmed, lowercased header to its field position. Data lines are later
            ' indexed by these positions, so the header order decides where each value is read
            ' from.
            Dim directory As New Dictionary(Of String, Integer)
            If columns.Length > 0 Then
                For i = 0 To columns.Length - 1
                    ' Unlike the spreadsheet parser, empty header fields are kept under the key
                    ' "", so a header such as "name,,," with two blank columns is rejected as a
                    ' duplicate.
                    If directory.ContainsKey(columns(i).ToString.Trim.ToLower) Then
                        With ManagerApplication.Singleton.Resources
                            .ShowMessage( _
                                .Strings.ImportPrebookedListManager_TextDuplicateColumn, _
                                .Strings.ImportPrebookedListManager_HeaderDuplicateColumn _
                                )
                        End With
                        Return Nothing
                    End If
                    directory.Add(columns(i).ToString.Trim.ToLower, i)
                Next
            End If

            ' Reading stops when ReadLine returns Nothing at end of file. Lines are read one at a
            ' time, so large files are not loaded into memory whole.
            Dim line = r.ReadLine
            Do While (Not line Is Nothing)
                count += 1
                ManagerApplication.Singleton.SetTimelyOperationProgress(count, totalRecords)
                ' Blank or whitespace-only lines are skipped but still counted for progress.
                If line.Trim <> String.Empty Then
                    Dim row As String() = Nothing
                    ' String.Split does no quote handling, so a quoted field that contains the
                    ' delimiter is cut into separate fields and shifts all later columns.
                    If methodType = MethodType.CSVcommon Then
                        row = line.Split(",")
                    ElseIf methodType = MethodType.Tab Then
                        row = line.Split(ControlChars.Tab)
                    ElseIf methodType = MethodType.Automatic Then
                        row = line.Split(autoDelimiter)
                    End If
                    Dim name As String = String.Empty
                    Dim department As String = String.Empty
                    Dim location As String = String.Empty
                    Dim telephone As String = String.Empty
                    Dim email As String = String.Empty
                    Dim company As String = String.Empty
                    Dim cellphone As String = String.Empty
                    Dim description As String = String.Empty
                    Dim idnumber As String = String.Empty
                    Dim carregistrationno = String.Empty
                    Dim postcode = String.Empty
                    Dim address As String = String.Empty
                    Dim city As String = String.Empty
                    Dim country As String = String.Empty
                    Dim userid As String = String.Empty
                    Dim rfidno As String = String.Empty
                    ' Each line must reach every mapped header position. A line with fewer fields
                    ' than the header throws on the row index, and that ends the whole import in
                    ' the caller's Catch.
                    If directory.ContainsKey("name") Then
                        name = CultureInfo.CurrentCulture.TextInfo.ToTitleCase(row(directory.Item("name")).ToString.Trim)
                    End If
                    If directory.ContainsKey("department") Then
                        department = row(directory.Item("department")).ToString.Trim
                    End If
                    If directory.ContainsKey("location") Then
                        location = row(directory.Item("location")).ToString.Trim
                    End If
                    If directory.ContainsKey("telephone") Then
                        telephone = row(directory.Item("telephone")).ToString.Trim
                    End If
                    If directory.ContainsKey("email") Then
                        email = row(directory.Item("email")).ToString.Trim
                    End If
                    If directory.ContainsKey("company") Then
                        company = CultureInfo.CurrentCulture.TextInfo.ToTitleCase(row(directory.Item("company")).ToString.Trim)
                    End If
                    If directory.ContainsKey("cellphone") Then
                        cellphone = row(directory.Item("cellphone")).ToString.Trim
                    End If
                    If directory.ContainsKey("description") Then
                        description = row(directory.Item("description")).ToString.Trim
                    End If
                    If directory.ContainsKey("idnumber") Then
                        idnumber = row(directory.Item("idnumber")).ToString.Trim
                    End If
                    If directory.ContainsKey("userid") Then
                        userid = row(directory.Item("userid")).ToString.Trim
                    End If
                    If directory.ContainsKey("postcode") Then
                        postcode = row(directory.Item("postcode")).ToString.Trim
                    End If
                    If directory.ContainsKey("address") Then
                        address = row(directory.Item("address")).ToString.Trim
                    End If
                    If directory.ContainsKey("city") Then
                        city = row(directory.Item("city")).ToString.Trim
                    End If
                    If directory.ContainsKey("country") Then
                        country = row(directory.Item("country")).ToString.Trim
                    End If
                    If directory.ContainsKey("rfidno") Then
                        rfidno = row(directory.Item("rfidno")).ToString.Trim
                    End If
                    If directory.ContainsKey("carregistrationno") Then
                        carregistrationno = row(directory.Item("carregistrationno")).ToString.Trim
                    End If
                    ' A line becomes a host only when its name field is not empty after trimming.
                    If name <> String.Empty Then
                        Dim host As New BusinessObjects.Host
                        host.FullName = name
                        host.Email = email
                        host.PhoneNumber = telephone
                        host.Department = department
                        host.Location = location
                        host.Company = company
                        host.CellPhone = cellphone
                        host.Postcode = postcode
                        host.Address = address
                        host.City = city
                        host.Country = country

                        'username,password, idnumber and rfidcode are temporary for each new log created
                        host.UserName = userid
                        host.CarRegistrationNo = carregistrationno
                        host.IDNumber = idnumber
                        host.RFIDCode = rfidno
                        readHostList.Add(host)
                    End If
                End If
                ' Also runs after skipped blank lines, so the loop always moves forward and ends
                ' at end of file.
                line = r.ReadLine

            Loop

        End Using
        Return readHostList
    End Function
#End Region

    'Import Host list: option 1 Import known format from file or option 2 import suitable format to File
    Public Function ReadHostListFromFile(ByVal filePath As String, ByVal methodType As MethodType) As BusinessObjects.Host.List
        ' Imports hosts from a file, choosing the parser by extension. An unrecognised extension
        ' returns the empty list made here. A parser's Nothing, or any exception, returns Nothing.
        Dim readHostList As New BusinessObjects.Host.List
        ' GetExtension returns Nothing for a Nothing path, so the If() fallback avoids a null call
        ' to ToLowerInvariant. A path with no extension gives an empty string that matches no
        ' case.
        Dim fileType = If(Path.GetExtension(filePath), String.Empty).ToLowerInvariant()

        ' Both parsers call SetTimelyOperationProgress, so the operation has to be open before
        ' either of them runs. It is opened outside the Try and closed in the Finally, which keeps
        ' the two calls paired.
        ManagerApplication.Singleton.BeginTimelyOperation(False)

        Try
            ' The Exit Select statements only end the Select. A Select Case never falls through to
            ' the next Case.
            Select Case fileType
                Case TXT_EXT
                    readHostList = ImportTxtCvsFile(filePath, methodType)
                    Exit Select
                Case CSV_EXT
                    readHostList = ImportTxtCvsFile(filePath, methodType)
                    Exit Select
                Case XLS_EXT
                    ' Spreadsheets ignore the caller's method type and force the matching reader,
                    ' because the text delimiters have no meaning for workbook files.
                    readHostList = ImportExcelFile(filePath, MethodType.XLS)
                    Exit Select
                Case XLSX_EXT
                    readHostList = ImportExcelFile(filePath, MethodType.XLSX)
                    Exit Select
            End Select

        Catch ex As Exception
            ' Parser exceptions such as an empty file, a short line or an unreadable workbook all
            ' end here. The user sees one error message and gets Nothing back instead of a partial
            ' list.
            ManagerApplication.Singleton.Resources.ShowException(ex, ManagerApplication.Singleton.Resources.Strings.ImportHostListManager_TextErrorWhenReadingTextfile)
            Return Nothing
        Finally
            ManagerApplication.Singleton.EndTimelyOperation()
        End Try
        Return readHostList
    End Function

    ''' <summary>
    ''' Shows the expected import file format as a large message, after ApplyMacros has expanded any
    ''' placeholders in the stored text.
    ''' </summary>
    Public Sub ShowFileFormatInfo()
        With ManagerApplication.Singleton.Resources
            Dim fileFormatErr = ManagerApplication.Singleton.Resources.Strings.ImportHostListManager_TextTextFileFormatError
            fileFormatErr = .Strings.ApplyMacros(fileFormatErr)
            .ShowLargeMessage( _
                fileFormatErr, _
                ManagerApplication.Singleton.Resources.Strings.ImportHostListManager_TextTextFileFormatErrorHeader _
                )
        End With
    End Sub

    'Sub used to find all Organizational units and domains in tree form Active Directory
    Sub GetOrgUnits(ByRef ouList As ArrayList, ByVal ldapPath As String, ByVal level As Integer, _
            Optional ByVal username As String = "", _
            Optional ByVal pwd As String = "", _
            Optional ByVal useSSLConnect As Boolean = False, _
            Optional ByVal authenticationType As DirectoryServices.AuthenticationTypes = DirectoryServices.AuthenticationTypes.Secure)


        ' The level is incremented on entry, so a top-level call with -1 lists its direct children
        ' at level 0 with no indent, their children at level 1, and so on.
        level = level + 1

        Dim directorySearcher As DirectorySearcher = Nothing
        Dim directoryEntry As DirectoryEntry = Nothing

        Dim path As String = String.Empty
        ' The check is case-sensitive and finds "LDAP" anywhere in the string, so a full ADsPath
        ' such as the child paths passed during recursion is used unchanged.
        If ldapPath.Contains("LDAP") Then
            path = ldapPath
        Else
            path = "LDAP://" & ldapPath
        End If

        Try
            'From base DN Select the results of OU and CN objects within this base DN scope

            If username <> String.Empty Then
                ' With a user name and SSL, the four-argument constructor passes the chosen
                ' authentication type. With a user name but no SSL, the three-argument constructor
                ' uses the default authentication. With no user name, the process's own
                ' credentials are used.
                If useSSLConnect Then
                    directoryEntry = New DirectoryEntry(path, username, pwd, authenticationType)
                Else
                    directoryEntry = New DirectoryEntry(path, username, pwd)
                End If
            Else
                directoryEntry = New DirectoryEntry(path)
            End If

            directorySearcher = New DirectorySearcher(directoryEntry)
            ' Matches organizational units and any object named "users", so the default Users
            ' container appears in the tree even though it is not an organizational unit.
            directorySearcher.Filter = "(|(objectClass=organizationalUnit)(name=users))"
            ' OneLevel returns only direct children. Depth comes from the recursive call made for
            ' each child, which gives each level its own indentation.
            directorySearcher.SearchScope = DirectoryServices.SearchScope.OneLevel

            Using allResults As SearchResultCollection = directorySearcher.FindAll()
            For Each result As SearchResult In allResults
                ' Each child entry is disposed only after its whole subtree has been walked,
                ' because its Path is passed into the recursive call inside this block.
                Using childEntry As DirectoryEntry = result.GetDirectoryEntry()
                Dim OrgUnit As New DirectoryClass

                Dim childName = childEntry.Name
                ' Name returns the relative name, such as "OU=Sales", and the text after the first
                ' "=" becomes the display name "Sales".
                childName = childName.Substring(childName.IndexOf("=") + 1)

                'add the level here based on the rescursive call and add 3 spaces to the children element name string
                If level > 0 Then
                    ' Each level indents by three spaces: "Sales" at level 2 becomes six spaces
                    ' followed by "Sales", so the flat list reads as a tree in a list control.
                    childName = childName.PadLeft(childName.Length + (3 * level), " ")
                End If
                ' Each unit is added before the recursive call, so ouList ends up in depth-first
                ' pre-order, with every unit followed directly by all its descendants.
                OrgUnit.DirectoryName = childName
                OrgUnit.DirectoryPath = childEntry.Path
                ouList.Add(OrgUnit) 'add element to the Arraylist

                'Recursive call to each child element with a new level value

                GetOrgUnits(ouList, childEntry.Path, level, username, pwd, useSSLConnect, authenticationType)
                End Using


            Next
            End Using

        Catch ex As Exception

            ' Each recursive call has its own Catch. A failure inside one subtree shows an error
            ' and logs it, then returns to the parent, whose loop goes on with the remaining
            ' siblings.
            ManagerApplication.Singleton.Resources.ShowException(ex, ManagerApplication.Singleton.Resources.Strings.ImportHostListManager_TextErrorWhenReadingAD)
            Dim msgException = "Empty"
            If Not ex.InnerException Is Nothing Then msgException = ex.InnerException.ToString
            LogEvent.AddEventLog("ImportHostListManager", "ImportHostListManager:GetOrgUnits:Error:" & ex.ToString & "InnerException:" & msgException, "SolveZo", EventLogEntryType.Error, 0)

            Return

        Finally
            ' Runs after all recursion below this level has finished, so the parent entry stays
            ' open while its children are walked.
            If Not directorySearcher Is Nothing Then directorySearcher.Dispose()
            If Not directoryEntry Is Nothing Then directoryEntry.Dispose()

        End Try
    End Sub

    ''' <summary>
    ''' Walks organizational units depth-first over the shared connection con and appends indented
    ''' names and full DNs to ouList. The caller must have bound con through a validate method
    ''' first, and a failure at any level is shown, logged and ends only that level.
    ''' </summary>
    Sub GetOrgUnitsTivoli(ByRef ouList As ArrayList, ByVal BaseDN As String, Optional ByVal level As Integer = -1)
        Try

            ' Called without a level, the default -1 becomes 0, so top-level units are not
            ' indented.
            level = level + 1 'first loop level = 0

            Dim query As String = "objectClass=organizationalUnit"

            ' Passing no attribute list leaves the returned attributes unrestricted. Only
            ' DistinguishedName is read from each entry.
            Dim attributs As String() = Nothing

            Dim searchRequest As New SearchRequest(BaseDN, query, Protocols.SearchScope.OneLevel, attributs)
            ' Blocks until the server answers. If con was never set, this throws a
            ' NullReferenceException, which the general Catch shows and logs.
            Dim searchResponse As SearchResponse = con.SendRequest(searchRequest)

            If searchResponse.Entries.Count > 0 Then

                For i = 0 To searchResponse.Entries.Count - 1

                    Dim OrgUnit As New DirectoryClass

                    Dim entry As SearchResultEntry = searchResponse.Entries(i)


                    Dim childDN As String = entry.DistinguishedName 'Get LDAP full path
                    ' The display name is the value of the first relative part of the DN: for
                    ' "OU=Sales,DC=example,DC=com", "=" is at 2 and "," at 8, so Substring(3, 5)
                    ' gives "Sales".
                    Dim childName = entry.DistinguishedName

                    ''note this :Substring( charIndex+1, nextcharIndex-(charIndex+1))
                    childName = childName.Substring(childName.IndexOf("=") + 1, childName.IndexOf(",") - childName.IndexOf("=") - 1)

                    'add the level here based on the rescursive call and add 3 spaces to the children element name string
                    If level > 0 Then
                        ' Uses the same three-spaces-per-level indentation as GetOrgUnits, so both
                        ' tree builders fill a list control the same way.
                        childName = childName.PadLeft(childName.Length + (3 * level), " ")
                    End If


                    OrgUnit.DirectoryName = childName
                    OrgUnit.DirectoryPath = childDN
                    ouList.Add(OrgUnit) 'add element to the Arraylist

                    ' The child's full DN becomes the new base, and the incremented level is
                    ' passed on, so the child's children are indented one step further.
                    GetOrgUnitsTivoli(ouList, entry.DistinguishedName, level)

                Next
            End If

        Catch ex As DirectoryOperationException
            ' The directory and LDAP failures and the general failure case all do the same things:
            ' show the error, write it with any inner exception to the event log, and return to
            ' the calling level.
            ManagerApplication.Singleton.Resources.ShowException(ex, ManagerApplication.Singleton.Resources.Strings.ImportHostListManager_TextErrorWhenReadingAD)
            Dim msgException = "Empty"
            If Not ex.InnerException Is Nothing Then msgException = ex.InnerException.ToString
            LogEvent.AddEventLog("ImportHostListManager", "ImportHostListManager:GetOrgUnitsLDS:Error:" & ex.ToString & "InnerException:" & msgException, "SolveZo", EventLogEntryType.Error, 0)

            Return
        Catch ex As LdapException
            ManagerApplication.Singleton.Resources.ShowException(ex, ManagerApplication.Singleton.Resources.Strings.ImportHostListManager_TextErrorWhenReadingAD)
            Dim msgException = "Empty"
            If Not ex.InnerException Is Nothing Then msgException = ex.InnerException.ToString
            LogEvent.AddEventLog("ImportHostListManager", "ImportHostListManager:GetOrgUnitsLDS:Error:" & ex.ToString & "InnerException:" & msgException, "SolveZo", EventLogEntryType.Error, 0)

            Return
        Catch ex As Exception

            ManagerApplication.Singleton.Resources.ShowException(ex, ManagerApplication.Singleton.Resources.Strings.ImportHostListManager_TextErrorWhenReadingAD)
            Dim msgException = "Empty"
            If Not ex.InnerException Is Nothing Then msgException = ex.InnerException.ToString
            LogEvent.AddEventLog("ImportHostListManager", "ImportHostListManager:GetOrgUnitsLDS:Error:" & ex.ToString & "InnerException:" & msgException, "SolveZo", EventLogEntryType.Error, 0)

            Return

        Finally

        End Try
    End Sub

    ''' <summary>
    ''' Performs the same depth-first walk as GetOrgUnitsTivoli on the shared connection. Only the
    ''' recursion target and the text written to the event log differ.
    ''' </summary>
    Sub GetOrgUnitsADSSL(ByRef ouList As ArrayList, ByVal BaseDN As String, Optional ByVal level As Integer = -1)
        Try

            level = level + 1 'first loop level = 0

            Dim query As String = "objectClass=organizationalUnit"

            Dim attributs As String() = Nothing

            Dim searchRequest As New SearchRequest(BaseDN, query, Protocols.SearchScope.OneLevel, attributs)
            ' The request goes over the connection left by the last successful validate call,
            ' normally one bound by ValidateActiveDirectorySSL.
            Dim searchResponse As SearchResponse = con.SendRequest(searchRequest)

            If searchResponse.Entries.Count > 0 Then

                For i = 0 To searchResponse.Entries.Count - 1

                    Dim OrgUnit As New DirectoryClass

                    Dim entry As SearchResultEntry = searchResponse.Entries(i)


                    Dim childDN As String = entry.DistinguishedName 'Get LDAP full path
                    ' A DN with no comma, such as a bare "OU=Sales" base, makes IndexOf(",")
                    ' return -1, so Substring gets a negative length and throws. The general Catch
                    ' then stops this level.
                    Dim childName = entry.DistinguishedName

                    ''note this :Substring( charIndex+1, nextcharIndex-(charIndex+1))
                    childName = childName.Substring(childName.IndexOf("=") + 1, childName.IndexOf(",") - childName.IndexOf("=") - 1)

                    'add the level here based on the rescursive call and add 3 spaces to the children element name string
                    If level > 0 Then
                        childName = childName.PadLeft(childName.Length + (3 * level), " ")
                    End If


                    OrgUnit.DirectoryName = childName
                    OrgUnit.DirectoryPath = childDN
                    ouList.Add(OrgUnit) 'add element to the Arraylist

                    ' Recursion goes through this method again, so the whole tree uses the same
                    ' connection and the same error handling.
                    GetOrgUnitsADSSL(ouList, entry.DistinguishedName, level)

                Next
            End If

        Catch ex As DirectoryOperationException
            ' Logging uses this method's own name, so event-log entries show which of the three
            ' walkers failed.
            ManagerApplication.Singleton.Resources.ShowException(ex, ManagerApplication.Singleton.Resources.Strings.ImportHostListManager_TextErrorWhenReadingAD)
            Dim msgException = "Empty"
            If Not ex.InnerException Is Nothing Then msgException = ex.InnerException.ToString
            LogEvent.AddEventLog("ImportHostListManager", "ImportHostListManager:GetOrgUnitsADSSL:Error:" & ex.ToString & "InnerException:" & msgException, "SolveZo", EventLogEntryType.Error, 0)

            Return
        Catch ex As LdapException
            ManagerApplication.Singleton.Resources.ShowException(ex, ManagerApplication.Singleton.Resources.Strings.ImportHostListManager_TextErrorWhenReadingAD)
            Dim msgException = "Empty"
            If Not ex.InnerException Is Nothing Then msgException = ex.InnerException.ToString
            LogEvent.AddEventLog("ImportHostListManager", "ImportHostListManager:GetOrgUnitsADSSL:Error:" & ex.ToString & "InnerException:" & msgException, "SolveZo", EventLogEntryType.Error, 0)

            Return
        Catch ex As Exception

            ManagerApplication.Singleton.Resources.ShowException(ex, ManagerApplication.Singleton.Resources.Strings.ImportHostListManager_TextErrorWhenReadingAD)
            Dim msgException = "Empty"
            If Not ex.InnerException Is Nothing Then msgException = ex.InnerException.ToString
            LogEvent.AddEventLog("ImportHostListManager", "ImportHostListManager:GetOrgUnitsADSSL:Error:" & ex.ToString & "InnerException:" & msgException, "SolveZo", EventLogEntryType.Error, 0)

            Return

        Finally

        End Try
    End Sub

    ''' <summary>
    ''' Performs the same depth-first walk as GetOrgUnitsTivoli on the shared connection, with its
    ''' own name in the event-log text.
    ''' </summary>
    Sub GetOrgUnitseDirectory(ByRef ouList As ArrayList, ByVal BaseDN As String, Optional ByVal level As Integer = -1)
        Try

            level = level + 1 'first loop level = 0

            Dim query As String = "objectClass=organizationalUnit"
            Dim attributs As String() = Nothing

            Dim searchRequest As New SearchRequest(BaseDN, query, Protocols.SearchScope.OneLevel, attributs)
            ' As with the other walkers, con must already hold a connection bound by one of the
            ' validate methods.
            Dim searchResponse As SearchResponse = con.SendRequest(searchRequest)

            If searchResponse.Entries.Count > 0 Then

                For i = 0 To searchResponse.Entries.Count - 1

                    Dim OrgUnit As New DirectoryClass

                    Dim entry As SearchResultEntry = searchResponse.Entries(i)


                    Dim childDN As String = entry.DistinguishedName 'Get LDAP full path
                    ' The full DN is stored as DirectoryPath, and later import calls use it as the
                    ' search base for the chosen unit.
                    Dim childName = entry.DistinguishedName

                    ''note this :Substring( charIndex+1, nextcharIndex-(charIndex+1))
                    childName = childName.Substring(childName.IndexOf("=") + 1, childName.IndexOf(",") - childName.IndexOf("=") - 1)

                    'add the level here based on the rescursive call and add 3 spaces to the children element name string
                    If level > 0 Then
                        childName = childName.PadLeft(childName.Length + (3 * level), " ")
                    End If


                    OrgUnit.DirectoryName = childName
                    OrgUnit.DirectoryPath = childDN
                    ouList.Add(OrgUnit) 'add element to the Arraylist

                    ' Recursion stays inside this method, so every level logs under the same
                    ' method name.
                    GetOrgUnitseDirectory(ouList, entry.DistinguishedName, level)

                Next
            End If

        Catch ex As DirectoryOperationException
            ' Each level catches its own failure, so an error in one branch does not stop the
            ' parent's loop over its other children.
            ManagerApplication.Singleton.Resources.ShowException(ex, ManagerApplication.Singleton.Resources.Strings.ImportHostListManager_TextErrorWhenReadingAD)
            Dim msgException = "Empty"
            If Not ex.InnerException Is Nothing Then msgException = ex.InnerException.ToString
            LogEvent.AddEventLog("ImportHostListManager", "ImportHostListManager:GetOrgUnitseDirectory:Error:" & ex.ToString & "InnerException:" & msgException, "SolveZo", EventLogEntryType.Error, 0)

            Return
        Catch ex As LdapException
            ManagerApplication.Singleton.Resources.ShowException(ex, ManagerApplication.Singleton.Resources.Strings.ImportHostListManager_TextErrorWhenReadingAD)
            Dim msgException = "Empty"
            If Not ex.InnerException Is Nothing Then msgException = ex.InnerException.ToString
            LogEvent.AddEventLog("ImportHostListManager", "ImportHostListManager:GetOrgUnitseDirectory:Error:" & ex.ToString & "InnerException:" & msgException, "SolveZo", EventLogEntryType.Error, 0)

            Return
        Catch ex As Exception
            ManagerApplication.Singleton.Resources.ShowException(ex, ManagerApplication.Singleton.Resources.Strings.ImportHostListManager_TextErrorWhenReadingAD)
            Dim msgException = "Empty"
            If Not ex.InnerException Is Nothing Then msgException = ex.InnerException.ToString
            LogEvent.AddEventLog("ImportHostListManager", "ImportHostListManager:GetOrgUnitseDirectory:Error:" & ex.ToString & "InnerException:" & msgException, "SolveZo", EventLogEntryType.Error, 0)

            Return
        Finally

        End Try
    End Sub

    'Sub used to show all properties of a specific child, gets full distinguised path
    Function GetADPropertiesTivoliDirectory(ByVal BaseDN As String, ByVal filterOneLevel As Boolean, ByVal Filter As String) As List(Of String)

        ' Collects the distinct attribute names from the first six entries that match the caller's
        ' LDAP filter under BaseDN, using the shared connection. Returns an empty list when there
        ' is no response, and Nothing after showing and logging a failure.
        Try

            Dim attributs As String() = Nothing

            Dim AllPropertiesName As New List(Of String)

            Dim searchRequest As New SearchRequest
            ' filterOneLevel selects between searching the whole subtree below BaseDN and
            ' searching only its direct children.
            If filterOneLevel = False Then
                searchRequest = New SearchRequest(BaseDN, Filter, Protocols.SearchScope.Subtree, attributs)
            Else
                searchRequest = New SearchRequest(BaseDN, Filter, Protocols.SearchScope.OneLevel, attributs)
            End If

            'Load query result into LDAPResponse class
            Dim searchResponse As SearchResponse = con.SendRequest(searchRequest)

            ' Returning an empty list here, rather than Nothing, lets callers tell "no response"
            ' apart from the failure path, which returns Nothing.
            If searchResponse Is Nothing Then
                Return AllPropertiesName
            End If
            If searchResponse.Entries.Count > 0 Then

                For i = 0 To searchResponse.Entries.Count - 1
                    Dim entry As SearchResultEntry = searchResponse.Entries(i)

                    ' Attribute names are added in the order first seen, so the list is the union
                    ' across the sampled entries and contains no duplicates.
                    For Each attribute As DirectoryAttribute In entry.Attributes.Values
                        If Not AllPropertiesName.Contains(attribute.Name) Then AllPropertiesName.Add(attribute.Name)
                    Next
                    ' Processes pending window messages between entries, so the manager window
                    ' keeps repainting while the loop runs on the UI thread.
                    Application.DoEvents()
                    ' Stops after the entry at index 5, so at most six entries are sampled. With
                    ' 40 matches, only indices 0 to 5 add attribute names.
                    If i = 5 Then Exit For
                Next

            End If

            Return AllPropertiesName

        Catch ex As Exception
            LogEvent.AddEventLog("ImportHostListManager", "ImportHostListManager:GetADPropertiesTivoliDirectory Error:  " & ex.Message, "SolveZo", EventLogEntryType.Error, 0)

            ManagerApplication.Singleton.Resources.ShowException(ex, ManagerApplication.Singleton.Resources.Strings.ImportHostListManager_TextErrorWhenReadingAD)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Does the same as GetADPropertiesTivoliDirectory: it collects distinct attribute names from
    ''' at most six matching entries over the shared connection, chosen by scope and filter.
    ''' </summary>
    Function GetADPropertiesActiveDirectorySSL(ByVal BaseDN As String, ByVal filterOneLevel As Boolean, ByVal Filter As String) As List(Of String)
        Try

            Dim attributs As String() = Nothing

            Dim AllPropertiesName As New List(Of String)

            Dim searchRequest As New SearchRequest
            ' A subtree search reaches users nested anywhere below the base, while OneLevel reads
            ' only direct children.
            If filterOneLevel = False Then
                searchRequest = New SearchRequest(BaseDN, Filter, Protocols.SearchScope.Subtree, attributs)
            Else
                searchRequest = New SearchRequest(BaseDN, Filter, Protocols.SearchScope.OneLevel, attributs)
            End If

            'Load query result into LDAPResponse class
            Dim searchResponse As SearchResponse = con.SendRequest(searchRequest)

            ' An empty list from this check means no response, which the caller can tell apart
            ' from the Nothing returned on failure.
            If searchResponse Is Nothing Then
                Return AllPropertiesName
            End If
            If searchResponse.Entries.Count > 0 Then

                For i = 0 To searchResponse.Entries.Count - 1
                    Dim entry As SearchResultEntry = searchResponse.Entries(i)

                    For Each attribute As DirectoryAttribute In entry.Attributes.Values
                        If Not AllPropertiesName.Contains(attribute.Name) Then AllPropertiesName.Add(attribute.Name)
                    Next
                    Application.DoEvents()
                    ' The same six-entry cap as the sibling method limits the work for large
                    ' directories, at the price of missing attributes set only on later entries.
                    If i = 5 Then Exit For
                Next

            End If

            Return AllPropertiesName

        Catch ex As Exception
            LogEvent.AddEventLog("ImportHostListManager", "ImportHostListManager:GetADPropertiesTivoliDirectory Error:  " & ex.Message, "SolveZo", EventLogEntryType.Error, 0)

            ManagerApplication.Singleton.Resources.ShowException(ex, ManagerApplication.Singleton.Resources.Strings.ImportHostListManager_TextErrorWhenReadingAD)
            Return Nothing
        End Try
    End Function

    'Sub used to show all properties of a specific child, gets full distinguised path
    Function GetADProperties(ByVal ldapPath As String, _
                             Optional ByVal username As String = "", _
                             Optional ByVal pwd As String = "") As List(Of String)
        ' Lists every distinct property name found on any user object below the path, using
        ' System.DirectoryServices rather than the shared connection. Unlike the
        ' SearchRequest-based readers, it scans all results with no six-entry cap.
        Dim directorySearcher As DirectorySearcher = Nothing
        Dim directoryEntry As DirectoryEntry = Nothing

        Dim path As String = String.Empty
        ' The same case-sensitive "LDAP" test as GetOrgUnits lets callers pass either a full
        ' ADsPath or a bare server or DN.
        If ldapPath.Contains("LDAP") Then
            path = ldapPath
        Else
            path = "LDAP://" & ldapPath
        End If

        Try
            If username <> String.Empty Then
                directoryEntry = New DirectoryEntry(path, username, pwd)
            Else
                directoryEntry = New DirectoryEntry(path)
            End If
            directorySearcher = New DirectorySearcher(directoryEntry)
            ' objectCategory=user differs from the person filter in ReadHostListFromAD, so the set
            ' of entries scanned here is not the same as the set of accounts that import reads.
            directorySearcher.Filter = "(&(objectClass=user)(objectCategory=user))"
            directorySearcher.SearchScope = DirectoryServices.SearchScope.Subtree
            Using allResults As SearchResultCollection = directorySearcher.FindAll
            Dim AllPropertiesName As New List(Of String)

            For Each result As SearchResult In allResults
                Using DirEntry As DirectoryEntry = result.GetDirectoryEntry

                ' Enumerating the Properties collection gives one PropertyValueCollection for each
                ' attribute present on the entry, and only its PropertyName is kept.
                Dim keys As IDictionaryEnumerator = DirEntry.Properties.GetEnumerator()
                While keys.MoveNext

                    Dim attribute As PropertyValueCollection = keys.Current
                    If Not AllPropertiesName.Contains(attribute.PropertyName) Then AllPropertiesName.Add(attribute.PropertyName)

                    ' Pumps window messages once per property, which keeps the UI responsive
                    ' across many entries at the cost of repeated message processing.
                    Application.DoEvents()
                End While
                End Using
            Next
            ' Returning inside the Using still disposes the result collection, and the Finally
            ' still disposes the searcher and the root entry.
            Return AllPropertiesName
            End Using
        Catch ex As Exception
            ManagerApplication.Singleton.Resources.ShowException(ex, ManagerApplication.Singleton.Resources.Strings.ImportHostListManager_TextErrorWhenReadingAD)
            Return Nothing
        Finally
            If Not directorySearcher Is Nothing Then directorySearcher.Dispose()
            If Not directoryEntry Is Nothing Then directoryEntry.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Delegates to BusinessServices.Directory for the extended property names of the given unit.
    ''' Any exception is shown to the user and turned into Nothing.
    ''' </summary>
    Public Function GetExtendedADProperties(ByVal ads As ADSetting, ByVal dc As DirectoryClass) As List(Of String)
        Try
            Dim allPropertiesName As List(Of String) = BusinessServices.Directory.GetExtendedADPropertyFromOU(ads, dc)
            Return allPropertiesName
        Catch ex As Exception
            ManagerApplication.Singleton.Resources.ShowException(ex, ManagerApplication.Singleton.Resources.Strings.ImportHostListManager_TextErrorWhenReadingAD)
            Return Nothing
        Finally

        End Try

    End Function

    'It's used in the wizard form frmImportHostListWiz
    Public Function GetUsersOnOrgUnit(ByVal domain As String, ByVal dp As String) As BusinessObjects.Host.List
        ' Imports every user object under one directory path into Hosts, with the path as the
        ' host's DNPath. Shows progress while it runs and returns Nothing after showing any
        ' failure.
        Dim readHostList As New BusinessObjects.Host.List
        Dim directorySearcher As DirectorySearcher = Nothing
        Dim directoryEntry As DirectoryEntry = Nothing
        Try

            ManagerApplication.Singleton.BeginTimelyOperation(False)
            directoryEntry = New DirectoryEntry(dp)
            directorySearcher = New DirectorySearcher(directoryEntry)
            ' This uses the user-category filter rather than the person filter of
            ' ReadHostListFromAD, and paging is enabled for large units.
            directorySearcher.Filter = "(&(objectClass=user)(objectCategory=user))"
            directorySearcher.PageSize = 1000

            Using allResults As SearchResultCollection = directorySearcher.FindAll
            Dim allResultCount = allResults.Count
            Dim count As Integer = 0
            For Each result As SearchResult In allResults
                count += 1
                ManagerApplication.Singleton.SetTimelyOperationProgress(count, allResultCount)

                Using dirEntry As DirectoryEntry = result.GetDirectoryEntry
                ' Accounts are kept by their "name" attribute rather than by displayName, and an
                ' account with an empty name is skipped but still counted for progress.
                Dim name = GetProperty(dirEntry, "name")
                If name <> String.Empty Then

                    Dim host As New BusinessObjects.Host
                    host.FullName = GetProperty(dirEntry, "name")
                    If host.FullName.Trim = String.Empty Then
                        host.FullName = name
                    End If
                    host.Email = GetProperty(dirEntry, "mail")
                    host.PhoneNumber = GetProperty(dirEntry, "telephoneNumber")
                    host.Company = GetProperty(dirEntry, "company")
                    host.CellPhone = GetProperty(dirEntry, "mobile")
                    host.UserName = GetProperty(dirEntry, "sAMAccountName")
                    ' The raw objectGUID bytes become the host's ADGUID, as in ReadHostListFromAD.
                    host.ADGUID = New Guid(GetGuidProperty(dirEntry, "objectGUID"))

                    ' Every imported host records the unit path that was searched, not the path of
                    ' its own account entry.
                    host.DNPath = dp
                    readHostList.Add(host)

                End If
                End Using
            Next
            End Using
        Catch ex As Exception
            ManagerApplication.Singleton.Resources.ShowException(ex, ManagerApplication.Singleton.Resources.Strings.ImportHostListManager_TextErrorWhenReadingAD)
            Return Nothing
        Finally
            If Not directorySearcher Is Nothing Then directorySearcher.Dispose()
            If Not directoryEntry Is Nothing Then directoryEntry.Dispose()
            ' Closes the progress operation opened at the top of the Try, on every exit path
            ' including the Return in the Catch.
            ManagerApplication.Singleton.EndTimelyOperation()
        End Try
        Return readHostList
    End Function

    ''' <summary>
    ''' Calls the matching BusinessServices.Directory reader. With managerApp False, it neither
    ''' opens nor closes the progress operation and tells the reader about that through the same
    ''' flag.
    ''' </summary>
    Public Function GetHostFromOUTivoli(ByVal ads As BusinessObjects.ADSetting, _
                                Optional ByVal managerApp As Boolean = True) As BusinessObjects.Host.List
        If managerApp Then ManagerApplication.Singleton.BeginTimelyOperation(False)
        Dim result As BusinessObjects.Host.List = BusinessServices.Directory.GetHostFromOUTivoli(ads, managerApp)
        If managerApp Then ManagerApplication.Singleton.EndTimelyOperation()
        Return result
    End Function

    ''' <summary>
    ''' Same wrapper as GetHostFromOUTivoli, calling the SSL reader of BusinessServices.Directory.
    ''' </summary>
    Public Function GetHostFromOUADSSL(ByVal ads As BusinessObjects.ADSetting, _
                                Optional ByVal managerApp As Boolean = True) As BusinessObjects.Host.List
        If managerApp Then ManagerApplication.Singleton.BeginTimelyOperation(False)
        Dim result As BusinessObjects.Host.List = BusinessServices.Directory.GetHostFromOUADSSL(ads, managerApp)
        If managerApp Then ManagerApplication.Singleton.EndTimelyOperation()
        Return result
    End Function

    ''' <summary>
    ''' Same wrapper again, calling the eDirectory reader.
    ''' </summary>
    Public Function GetHostFromOUeDirectory(ByVal ads As BusinessObjects.ADSetting, _
                                            Optional ByVal managerApp As Boolean = True) As BusinessObjects.Host.List
        If managerApp Then ManagerApplication.Singleton.BeginTimelyOperation(False)
        Dim result As BusinessObjects.Host.List = BusinessServices.Directory.GetHostFromOUeDirectory(ads, managerApp)
        If managerApp Then ManagerApplication.Singleton.EndTimelyOperation()
        Return result
    End Function

    ''' <summary>
    ''' Same wrapper, calling the generic organizational-unit reader.
    ''' </summary>
    Public Function GetHostFromOU(ByVal ads As BusinessObjects.ADSetting, _
                                            Optional ByVal managerApp As Boolean = True) As BusinessObjects.Host.List
        If managerApp Then ManagerApplication.Singleton.BeginTimelyOperation(False)
        Dim result As BusinessObjects.Host.List = BusinessServices.Directory.GetHostFromOU(ads, managerApp)
        If managerApp Then ManagerApplication.Singleton.EndTimelyOperation()
        Return result
    End Function

    ''' <summary>
    ''' Same wrapper, calling the LDS reader.
    ''' </summary>
    Public Function GetHostFromOULDS(ByVal ads As BusinessObjects.ADSetting, _
                                Optional ByVal managerApp As Boolean = True) As BusinessObjects.Host.List
        If managerApp Then ManagerApplication.Singleton.BeginTimelyOperation(False)
        Dim result As BusinessObjects.Host.List = BusinessServices.Directory.GetHostFromOULDS(ads, managerApp)
        If managerApp Then ManagerApplication.Singleton.EndTimelyOperation()
        Return result
    End Function


    ''' <summary>
    ''' Validate Domain, AD, Username and Pssword
    ''' </summary>
    ''' <param name="Domain"></param>
    ''' <param name="Username"></param>
    ''' <param name="Password"></param>
    ''' <param name="useSSLConnect"></param>
    ''' <param name="showError"></param>
    ''' <param name="Domainport"></param>
    ''' <returns></returns>
    Public Shared Function ValidateActiveDirectoryLogin(Domain As String, Username As String, Password As String, _
                                                        useSSLConnect As Boolean, _
                                                        Optional showError As Boolean = False, _
                                                        Optional ByVal Domainport As Integer = 389) As Boolean
        ' Replaces the shared connection with a new one to the given server, binds it with
        ' Negotiate, and returns True on success. LDAP and directory-operation failures are
        ' logged, optionally shown, and return False. Other exceptions, such as a non-numeric
        ' port, reach the caller.
        Dim res As Boolean = False
        Try
            Dim user As String = Username
            Dim pass As String = Password.Trim
            Dim URL As String = Domain.Trim
            Dim port As Integer
            ' A port may be given after a colon. For "dc01.example.local:636", loc is 18 and the
            ' port is 636. loc > 0 ignores a colon at the very start. The host string with its
            ' suffix is passed on unchanged.
            Dim loc As Integer = URL.IndexOf(":")

            If loc > 0 Then
                port = CType(URL.Substring(loc + 1, URL.Length - (loc + 1)), Integer)
                ' The previous connection is disposed before the new one is bound, so after a
                ' failed validation con holds the new unbound connection rather than the previous
                ' working one.
                If con IsNot Nothing Then con.Dispose()
                con = New LdapConnection(New LdapDirectoryIdentifier(URL, CInt(port)))
            Else
                port = Domainport
                If con IsNot Nothing Then con.Dispose()
                con = New LdapConnection(New LdapDirectoryIdentifier(URL, CInt(port)))
            End If
            ' Sets LDAP version 3 for the bind, as the other validate methods do.
            con.SessionOptions.ProtocolVersion = 3
            If (useSSLConnect) Then
                ' create LDAP connection And bind, Set SSL mode
                con.SessionOptions.SecureSocketLayer = True
                ' In SSL mode, ServerCallback decides whether the server's certificate is
                ' accepted. If it returns False, the secure channel fails and Bind throws.
                con.SessionOptions.VerifyServerCertificate = New System.DirectoryServices.Protocols.VerifyServerCertificateCallback(AddressOf ServerCallback)
            End If

            ' The password is trimmed but the user name is passed exactly as entered, spaces
            ' included.
            con.Credential = New System.Net.NetworkCredential(user, pass)
            ' Negotiate lets the server and client agree on Kerberos or NTLM for the bind.
            con.AuthType = System.DirectoryServices.Protocols.AuthType.Negotiate

            ' Bind is the real check: it contacts the server and authenticates. On success, the
            ' bound connection stays in con for the SearchRequest-based methods.
            con.Bind()
            res = True
        Catch ex As LdapException
            ' The log entry includes the inner exception when there is one. The dialog appears
            ' only when showError is True, so background checks fail quietly.
            Dim msg = "Empty"
            If Not ex.InnerException Is Nothing Then msg = ex.InnerException.ToString
            LogEvent.AddEventLog("", "ImportHostListManager:ValidateActiveDirectory Err 1: " & ex.Message & "InnerException:" & msg, "SolveZo", EventLogEntryType.Error, 0)
            If showError Then ManagerApplication.Singleton.Resources.ShowException(ex, "Error 1 : ValidateActiveDirectory")
            Return False
        Catch ex As DirectoryOperationException
            Dim msg = "Empty"
            If Not ex.InnerException Is Nothing Then msg = ex.InnerException.ToString
            LogEvent.AddEventLog("", "ImportHostListManager:ValidateActiveDirectory Err 2: " & ex.Message & "InnerException:" & msg, "SolveZo", EventLogEntryType.Error, 0)
            If showError Then ManagerApplication.Singleton.Resources.ShowException(ex, "Error 2 : ValidateActiveDirectory")
            Return False
        End Try

        Return res

    End Function

    'Custom validation with LDS
    Public Shared Function ValidateActiveDirectoryLoginLDS(ByVal Domain As String, ByVal Username As String, ByVal Password As String, Optional showError As Boolean = False) As Boolean
        ' Validates by searching with DirectoryEntry rather than with the shared connection. True
        ' means the bind worked and at least one user object was found. Any failure is logged,
        ' optionally shown, and returns False, and con is never touched.
        Dim res As Boolean = False
        Dim dirEntry As DirectoryEntry = Nothing
        If Username = String.Empty Then
            ' Without a user name, the entry binds as the running process. With one, Secure
            ' authentication is requested.
            dirEntry = New DirectoryEntry("LDAP://" & Domain)
        Else
            dirEntry = New DirectoryEntry("LDAP://" & Domain, Username, Password, AuthenticationTypes.Secure)
        End If
        Dim mySearcher As DirectorySearcher = New DirectorySearcher(dirEntry)
        mySearcher.SearchScope = DirectoryServices.SearchScope.Subtree

        ' Only distinguishedName is requested, which keeps the single-result probe small.
        mySearcher.PropertiesToLoad.Add("distinguishedName")

        mySearcher.Filter = ("(&(objectClass=user))")

        Try
            ' DirectoryEntry binds lazily, so bad credentials or an unreachable server first show
            ' up here inside the Try. A directory with no user objects returns False even when the
            ' bind succeeded.
            Dim oneResult As SearchResult = mySearcher.FindOne()

            res = Not (oneResult Is Nothing)
        Catch ex As Exception
            LogEvent.AddEventLog("", "ImportHostListManager:ValidateActiveDirectoryLoginLDS:" & ex.Message, "SolveZo", EventLogEntryType.Error, 0)
            If showError Then ManagerApplication.Singleton.Resources.ShowException(ex, ManagerApplication.Singleton.Resources.Strings.ImportHostListManager_TextErrorWhenReadingAD)

            Return False
        Finally
            ' The searcher and the entry are disposed on every path, since both are created before
            ' the Try.
            mySearcher.Dispose()
            dirEntry.Dispose()
        End Try

        Return res

    End Function


    ''' <summary>
    ''' Registered as VerifyServerCertificate by each validate method in SSL mode. The LDAP client
    ''' calls it during the handshake, and a False result makes Bind fail.
    ''' </summary>
    Public Shared Function ServerCallback(ByVal connection As LdapConnection, ByVal certificate As System.Security.Cryptography.X509Certificates.X509Certificate) As Boolean
        ' A missing certificate is rejected. Otherwise it is accepted when a chain can be built for
        ' it and it is issued for the server the connection was made to; revocation is not consulted.
        If certificate Is Nothing Then Return False
        Dim chain As New X509Chain()
        chain.ChainPolicy.RevocationMode = X509RevocationMode.NoCheck
        ' X509Chain.Build and the host-name check both take an X509Certificate2, so the
        ' certificate handed to the callback is wrapped first.
        Dim serverCertificate As New X509Certificate2(certificate)
        ' The name check uses the first server in the connection's identifier, which is the host
        ' string the validate method was given.
        Return chain.Build(serverCertificate) AndAlso BusinessServices.Directory.IsIssuedForServer(serverCertificate, DirectCast(connection.Directory, LdapDirectoryIdentifier).Servers(0))
    End Function

    ''' <summary>
    ''' Tivoli Directory Server Validate AD SSLEnabled and port binding
    ''' </summary>
    ''' <param name="DNS">Internal DNS</param>
    ''' <param name="Port">Port</param>
    ''' <param name="LdapRootPath">Domain string path</param>
    ''' <param name="Username">Username for connecting the LDAP</param>
    ''' <param name="Password">Password for the user connecting to LDAPS</param>
    ''' <param name="useSSLConnect">True or false should check if SSL is required</param>
    ''' <param name="authenticationType">Integrated means that the connection to the LDAP is logged on with integrated credentials</param>
    ''' <returns>True or False if connection fails. </returns>
    ''' <remarks>
    ''' When entering wrong Port and SSL settings - false is returned.
    ''' </remarks>
    Public Shared Function ValidateTivoliDirectory(DNS As String, Port As String, LdapRootPath As String, Username As String, Password As String, _
                                                   useSSLConnect As Boolean, _
                                                   Optional authenticationType As DirectoryServices.AuthenticationTypes = DirectoryServices.AuthenticationTypes.Secure, _
                                                   Optional showError As Boolean = False) As Boolean

        ' Connects to DNS on the given port, optionally over SSL, and binds with Basic
        ' authentication. Returns True when the bind succeeds, leaving that connection in con for
        ' the later SearchRequest-based calls.
        Dim res As Boolean = False
        Try


            Dim user As String = Username
            Dim pass As String = Password.Trim
            Dim URL As String = DNS.Trim
            ' CInt throws on a non-numeric port. That exception is neither an LdapException nor a
            ' DirectoryOperationException, so it reaches the caller instead of returning False.
            Dim portNumber As Integer = CInt(Port)
            If con IsNot Nothing Then con.Dispose()
            con = New LdapConnection(New LdapDirectoryIdentifier(URL, CInt(portNumber)))
            'LDAP protocol version used by the LdapConnection instance.
            'The DirectoryContext for the LdapConnection instance uses this to select the LDAP protocol version when creating a connection.
            'Set this value to 3 to specify LDAP protocol version 3. Set this value to 2 to specify LDAP protocol version 2.
            'The default value for this property is 2.
            con.SessionOptions.ProtocolVersion = 3


            If (useSSLConnect) Then
                ' create LDAP connection And bind, Set SSL mode
                con.SessionOptions.SecureSocketLayer = True
                con.SessionOptions.VerifyServerCertificate = New System.DirectoryServices.Protocols.VerifyServerCertificateCallback(AddressOf ServerCallback)
            End If

            con.Credential = New System.Net.NetworkCredential(user, pass)
            ' Basic sends the user name and password as given, with no Windows negotiation, unlike
            ' the Negotiate binds of the Active Directory validators.
            con.AuthType = System.DirectoryServices.Protocols.AuthType.Basic

            ' TimeSpan(1, 0, 0) is one hour, and it applies to requests sent later on this
            ' connection, including the recursive organizational-unit searches.
            con.Timeout = New TimeSpan(1, 0, 0)

            ' On failure, con still holds this new unbound connection, so later GetOrgUnitsTivoli
            ' calls fail and report through their own Catch blocks.
            con.Bind()
            res = True
        Catch ex As LdapException
            Dim msg = "Empty"
            If Not ex.InnerException Is Nothing Then msg = ex.InnerException.ToString
            LogEvent.AddEventLog("", "ImportHostListManager:ValidateTivoliDirectory Err 1: " & ex.Message & "InnerException:" & msg, "SolveZo", EventLogEntryType.Error, 0)
            If showError Then ManagerApplication.Singleton.Resources.ShowException(ex, "Error 1 : ValidateTivoliDirectory")
            Return False
        Catch ex As DirectoryOperationException
            Dim msg = "Empty"
            If Not ex.InnerException Is Nothing Then msg = ex.InnerException.ToString
            LogEvent.AddEventLog("", "ImportHostListManager:ValidateTivoliDirectory Err 2: " & ex.Message & "InnerException:" & msg, "SolveZo", EventLogEntryType.Error, 0)
            If showError Then ManagerApplication.Singleton.Resources.ShowException(ex, "Error 2 : ValidateTivoliDirectory")
            Return False
        End Try

        Return res
    End Function

    ''' <summary>
    ''' Validates SSL port connectivity and encryption, validate credentials
    ''' </summary>
    ''' <param name="DNS">Internal DNS</param>
    ''' <param name="Port">Port</param>
    ''' <param name="LdapRootPath">Domain string path</param>
    ''' <param name="Username">Username for connecting the LDAP</param>
    ''' <param name="Password">Password for the user connecting to LDAPS</param>
    ''' <param name="useSSLConnect">True or false should check if SSL is required</param>
    ''' <param name="authenticationType">Integrated means that the connection to the LDAP is logged on with integrated credentials</param>
    ''' <param name="showError">Optional parameter that allows the error message to be displaying. If not the error message details are only logged to the eventlog</param>
    ''' <returns>True or False if connection fails. </returns>
    ''' <remarks>
    ''' 
    ''' When entering wrong Port and SSL settings - false is returned.
    ''' Timeout is not yet set. 
    ''' </remarks>
    Public Shared Function ValidateActiveDirectorySSL(DNS As String, Port As String, LdapRootPath As String, Username As String, Password As String, _
                                                   useSSLConnect As Boolean, _
                                                   Optional authenticationType As DirectoryServices.AuthenticationTypes = DirectoryServices.AuthenticationTypes.Secure, _
                                                   Optional showError As Boolean = False) As Boolean

        ' Connects to DNS on the given port, optionally over SSL with ServerCallback checking the
        ' certificate, binds with Negotiate, and leaves the bound connection in con. Returns False
        ' with logging on LDAP or directory-operation failures.
        Dim res As Boolean = False

        Try

            Dim user As String = Username
            Dim pass As String = Password.Trim
            Dim URL As String = DNS.Trim
            ' A non-numeric port throws outside the two caught exception types and reaches the
            ' caller.
            Dim portNumber As Integer = CInt(Port)
            If con IsNot Nothing Then con.Dispose()
            con = New LdapConnection(New LdapDirectoryIdentifier(URL, portNumber))
            'LDAP protocol version used by the LdapConnection instance.
            'The DirectoryContext for the LdapConnection instance uses this to select the LDAP protocol version when creating a connection.
            'Set this value to 3 to specify LDAP protocol version 3. Set this value to 2 to specify LDAP protocol version 2.
            'The default value for this property is 2.
            con.SessionOptions.ProtocolVersion = 3

            If (useSSLConnect) Then
                ' create LDAP connection And bind, Set SSL mode
                con.SessionOptions.SecureSocketLayer = True
                con.SessionOptions.VerifyServerCertificate = New System.DirectoryServices.Protocols.VerifyServerCertificateCallback(AddressOf ServerCallback)
            End If

            ' The credential carries no domain part; the user name is passed exactly as given.
            con.Credential = New System.Net.NetworkCredential(user, pass)
            ' Negotiate is used as in ValidateActiveDirectoryLogin. The authenticationType
            ' parameter does not change the bind type here.
            con.AuthType = System.DirectoryServices.Protocols.AuthType.Negotiate
            ' A successful bind leaves con ready for GetOrgUnitsADSSL and
            ' GetADPropertiesActiveDirectorySSL.
            con.Bind()

            res = True

        Catch ex As LdapException
            Dim msg = "Empty"
            If Not ex.InnerException Is Nothing Then msg = ex.InnerException.ToString
            LogEvent.AddEventLog("", "ImportHostListManager:ValidateActiveDirectorySSL Err 1: " & ex.Message & "InnerException:" & msg, "SolveZo", EventLogEntryType.Error, 0)
            If showError Then ManagerApplication.Singleton.Resources.ShowException(ex, "Error 1 : ValidateActiveDirectorySSL")
            Return False
        Catch ex As DirectoryOperationException
            Dim msg = "Empty"
            If Not ex.InnerException Is Nothing Then msg = ex.InnerException.ToString
            LogEvent.AddEventLog("", "ImportHostListManager:ValidateActiveDirectorySSL Err 2: " & ex.Message & "InnerException:" & msg, "SolveZo", EventLogEntryType.Error, 0)
            If showError Then ManagerApplication.Singleton.Resources.ShowException(ex, "Error 2 : ValidateActiveDirectorySSL")
            Return False
        End Try


        Return res
    End Function


    ''' <summary>
    ''' Validate eDirectory. Works with eDirectory, OpenLDAP(389ds) and Sunone (Tested)
    ''' </summary>
    ''' <param name="DNS">Internal DNS</param>
    ''' <param name="Port">Port</param>
    ''' <param name="LdapRootPath">Domain string path</param>
    ''' <param name="Username">Username for connecting the LDAP</param>
    ''' <param name="Password">Password for the user connecting to LDAPS</param>
    ''' <param name="useSSLConnect">True or false should check if SSL is required</param>
    ''' <param name="authenticationType">Integrated means that the connection to the LDAP is logged on with integrated credentials</param>
    ''' <returns>True or False if connection fails. </returns>
    ''' <remarks></remarks>
    Public Shared Function eDirectoryLoginValidate(DNS As String, Port As String, LdapRootPath As String, Username As String, Password As String, _
                                                   useSSLConnect As Boolean, _
                                                   Optional authenticationType As DirectoryServices.AuthenticationTypes = DirectoryServices.AuthenticationTypes.Secure, _
                                                   Optional showError As Boolean = False) As Boolean


        ' Binds to DNS on the given port with Basic authentication, optionally over SSL, and
        ' leaves the bound connection in con for GetOrgUnitseDirectory. Returns False after
        ' logging on LDAP or directory-operation failures.
        Dim res As Boolean = False
        Try
            Dim user As String = Username
            Dim pass As String = Password.Trim
            Dim URL As String = DNS.Trim
            Dim portNumber As Integer = CInt(Port)
            If con IsNot Nothing Then con.Dispose()
            con = New LdapConnection(New LdapDirectoryIdentifier(URL, portNumber))
            con.SessionOptions.ProtocolVersion = 3

            If (useSSLConnect) Then
                ' create LDAP connection And bind, Set SSL mode
                Try
                    ' ServicePointManager.SecurityProtocol is process-wide and remains set after
                    ' this method returns. If the runtime rejects the value, the empty Catch
                    ' leaves the previous setting in place and the bind still goes ahead.
                    ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
                Catch ex As Exception

                End Try


                'TLS 1.1 and TLS 1.2
                con.SessionOptions.SecureSocketLayer = True
                con.SessionOptions.VerifyServerCertificate = New System.DirectoryServices.Protocols.VerifyServerCertificateCallback(AddressOf ServerCallback)
            End If

            con.Credential = New System.Net.NetworkCredential(user, pass)
            ' Basic authentication with a one-hour request timeout matches
            ' ValidateTivoliDirectory, so both connections behave the same for long
            ' organizational-unit walks.
            con.AuthType = System.DirectoryServices.Protocols.AuthType.Basic
            con.Timeout = New TimeSpan(1, 0, 0)

            ' Bind contacts the server and authenticates. If it throws, con keeps the new unbound
            ' connection and the method returns False.
            con.Bind()
            res = True
        Catch ex As LdapException
            Dim msg = "Empty"
            If Not ex.InnerException Is Nothing Then msg = ex.InnerException.ToString
            LogEvent.AddEventLog("", "ImportHostListManager:eDirectoryLoginValidate Err 1: " & ex.Message & "InnerException:" & msg, "SolveZo", EventLogEntryType.Error, 0)
            If showError Then ManagerApplication.Singleton.Resources.ShowException(ex, "Error 1 : eDirectoryLoginValidate")
            Return False
        Catch ex As DirectoryOperationException
            Dim msg = "Empty"
            If Not ex.InnerException Is Nothing Then msg = ex.InnerException.ToString
            LogEvent.AddEventLog("", "ImportHostListManager:eDirectoryLoginValidate Err 2: " & ex.Message & "InnerException:" & msg, "SolveZo", EventLogEntryType.Error, 0)
            If showError Then ManagerApplication.Singleton.Resources.ShowException(ex, "Error 2 : eDirectoryLoginValidate")
            Return False
        End Try

        Return res

    End Function

End Class
