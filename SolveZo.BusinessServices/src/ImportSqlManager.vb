' Turns imported rows into Host objects, either from an SQL source it queries itself or from web
' API tables the caller supplies. GetHostList gets its table from GetDataTable and maps each field
' by a 1-based column number, where 0 or a number beyond the table's width means unmapped. The web
' API functions use each mapping value directly as the row's column key, with "[NONE]" meaning
' unmapped. Every variant gives unmapped text fields an empty string and an unmapped external ID
' the text "NULL", stamps each host with its setting's ID, and drops rows whose FullName stays
' empty.
Imports Alnovik.BusinessServices
Imports SolveZo.BusinessObjects
Imports System.Data.SqlClient

Public Class ImportSqlManager

    ''' <summary>
    ''' Builds hosts from the configured SQL source. Returns an empty list when the source settings
    ''' are incomplete or the query yields no rows, and Nothing when the source cannot be read.
    ''' </summary>
    Public Shared Function GetHostList(ByVal importHostSQLSetting As ImportHostSqlSetting) As Host.List
        Dim resultList As New Host.List
        Dim oData As DataTable
        Dim objImportSqlSetting As ImportHostSqlSetting = importHostSQLSetting

        ' Server, user ID, password and database must all be non-blank after trimming, plus at
        ' least one of table name or query; when both are given, GetDataTable uses the query.
        ' Failing this check skips the mapping entirely.
        If objImportSqlSetting.ServerName.Trim() <> String.Empty AndAlso objImportSqlSetting.UserID.Trim <> String.Empty AndAlso objImportSqlSetting.Password.Trim <> String.Empty AndAlso objImportSqlSetting.DatabaseName.Trim <> String.Empty AndAlso (objImportSqlSetting.TableName.Trim() <> String.Empty OrElse objImportSqlSetting.SQLQuery.Trim() <> String.Empty) Then
            oData = GetDataTable(importHostSQLSetting)
            ' Passing Nothing through lets the caller tell an unreadable source, already logged by
            ' GetDataTable, from one that simply returned no rows.
            If oData Is Nothing Then Return Nothing
            ' Each row yields at most one host, in the table's row order; nothing here removes
            ' duplicate rows.
            For Each oRow As DataRow In oData.Rows
                Dim objHost As New Host
                ' Both name parts configured: each is used only if its 1-based number fits the
                ' table. Example: numbers 2 and 3 on a five-column table read row(1) and row(2),
                ' so values "X" and "Y" give "X Y".
                If objImportSqlSetting.FullNameColumnNo > 0 AndAlso objImportSqlSetting.FullNameExColumnNo > 0 Then
                    If oData.Columns.Count >= objImportSqlSetting.FullNameColumnNo AndAlso oData.Columns.Count >= objImportSqlSetting.FullNameExColumnNo Then
                        objHost.FullName = oRow(objImportSqlSetting.FullNameColumnNo - 1).ToString & " " & oRow(objImportSqlSetting.FullNameExColumnNo - 1).ToString
                    ElseIf oData.Columns.Count >= objImportSqlSetting.FullNameColumnNo Then
                        objHost.FullName = oRow(objImportSqlSetting.FullNameColumnNo - 1).ToString
                    ElseIf oData.Columns.Count >= objImportSqlSetting.FullNameExColumnNo Then
                        objHost.FullName = oRow(objImportSqlSetting.FullNameExColumnNo - 1).ToString
                    End If
                Else
                    ' At most one part configured: the first name column is preferred, and the
                    ' second is used only when the first is 0 or out of range.
                    If objImportSqlSetting.FullNameColumnNo > 0 AndAlso oData.Columns.Count >= objImportSqlSetting.FullNameColumnNo Then
                        objHost.FullName = oRow(objImportSqlSetting.FullNameColumnNo - 1).ToString
                    ElseIf objImportSqlSetting.FullNameExColumnNo > 0 AndAlso oData.Columns.Count >= objImportSqlSetting.FullNameExColumnNo Then
                        objHost.FullName = oRow(objImportSqlSetting.FullNameExColumnNo - 1).ToString
                    End If
                End If

                ' oData cannot be Nothing here, because a Nothing table already returned above, so
                ' these fields are filled for every row.
                If Not oData Is Nothing Then
                    ' Each optional field follows one rule: a number from 1 to the column count
                    ' reads zero-based index number − 1, and anything else gives the default.
                    ' Example: EmailColumnNo 4 on a six-column table reads row(3), while 0 or 7
                    ' gives an empty string.
                    If objImportSqlSetting.ExternalIdColumnNo > 0 AndAlso oData.Columns.Count >= objImportSqlSetting.ExternalIdColumnNo Then
                        objHost.ExternalID = oRow(objImportSqlSetting.ExternalIdColumnNo - 1).ToString
                    Else
                        ' The default here is the four-character text "NULL", not DBNull or
                        ' Nothing, so every host without a mapped ID carries the same string.
                        objHost.ExternalID = "NULL"
                    End If

                    If objImportSqlSetting.EmailColumnNo > 0 AndAlso oData.Columns.Count >= objImportSqlSetting.EmailColumnNo Then
                        objHost.Email = oRow(objImportSqlSetting.EmailColumnNo - 1).ToString
                    Else
                        objHost.Email = ""
                    End If

                    If objImportSqlSetting.PhoneColumnNo > 0 AndAlso oData.Columns.Count >= objImportSqlSetting.PhoneColumnNo Then
                        objHost.PhoneNumber = oRow(objImportSqlSetting.PhoneColumnNo - 1).ToString
                    Else
                        objHost.PhoneNumber = ""
                    End If

                    If objImportSqlSetting.CellPhoneColumnNo > 0 AndAlso oData.Columns.Count >= objImportSqlSetting.CellPhoneColumnNo Then
                        objHost.CellPhone = oRow(objImportSqlSetting.CellPhoneColumnNo - 1).ToString
                    Else
                        objHost.CellPhone = ""
                    End If

                    If objImportSqlSetting.DepartmentColumnNo > 0 AndAlso oData.Columns.Count >= objImportSqlSetting.DepartmentColumnNo Then
                        objHost.Department = oRow(objImportSqlSetting.DepartmentColumnNo - 1).ToString
                    Else
                        objHost.Department = ""
                    End If

                    If objImportSqlSetting.LocationColumnNo > 0 AndAlso oData.Columns.Count >= objImportSqlSetting.LocationColumnNo Then
                        objHost.Location = oRow(objImportSqlSetting.LocationColumnNo - 1).ToString
                    Else
                        objHost.Location = ""
                    End If

                    If objImportSqlSetting.CompanyColumnNo > 0 AndAlso oData.Columns.Count >= objImportSqlSetting.CompanyColumnNo Then
                        objHost.Company = oRow(objImportSqlSetting.CompanyColumnNo - 1).ToString
                    Else
                        objHost.Company = ""
                    End If

                    ' UserName is filled from the column numbered by UserIdColumnNo.
                    If objImportSqlSetting.UserIdColumnNo > 0 AndAlso oData.Columns.Count >= objImportSqlSetting.UserIdColumnNo Then
                        objHost.UserName = oRow(objImportSqlSetting.UserIdColumnNo - 1).ToString
                    Else
                        objHost.UserName = ""
                    End If
                End If

                ' Records which SQL setting produced the host; it is set whether or not the row is
                ' kept.
                objHost.ADSettingID = importHostSQLSetting.ID

                ' VB compares Nothing as equal to an empty string, so a FullName never assigned
                ' above also drops the row; a two-part name made of two blank values becomes " "
                ' and is kept.
                If objHost.FullName <> String.Empty Then
                    resultList.Add(objHost)
                End If
            Next
        End If

        ' Clearing the local only drops this method's reference; the caller's setting object is
        ' unaffected.
        objImportSqlSetting = Nothing
        Return resultList
    End Function

    ''' <summary>
    ''' Maps a web API table the caller has already fetched. A Nothing or empty table gives an empty
    ''' list, never Nothing. A mapping value other than "[NONE]" is used as the DataRow key as it
    ''' stands, so a value that matches no column makes the indexer throw, and nothing here catches
    ''' it.
    ''' </summary>
    Public Shared Function GetWebApiHostList(ByVal importHostWebSetting As ImportHostWebSetting, ByVal DtTblImportWebApiData As DataTable) As Host.List
        Dim resultList As New Host.List
        Dim oData As DataTable
        Dim objImportWebSetting As ImportHostWebSetting = importHostWebSetting

        If Not DtTblImportWebApiData Is Nothing AndAlso DtTblImportWebApiData.Rows.Count > 0 Then
            oData = DtTblImportWebApiData
            For Each oRow As DataRow In oData.Rows
                Dim objHost As New Host
                ' When both name parts are mapped, FullName is the two values joined by one space;
                ' otherwise the Else branch uses whichever single part is mapped, preferring
                ' FullNameColumnNo, and leaves FullName unset when neither is.
                If objImportWebSetting.FullNameColumnNo <> "[NONE]" AndAlso objImportWebSetting.FullNameExColumnNo <> "[NONE]" Then
                    If objImportWebSetting.FullNameColumnNo <> "[NONE]" AndAlso objImportWebSetting.FullNameExColumnNo <> "[NONE]" Then
                        objHost.FullName = oRow(objImportWebSetting.FullNameColumnNo).ToString & " " & oRow(objImportWebSetting.FullNameExColumnNo).ToString
                    ElseIf objImportWebSetting.FullNameColumnNo <> "[NONE]" Then
                        objHost.FullName = oRow(objImportWebSetting.FullNameColumnNo).ToString
                    ElseIf objImportWebSetting.FullNameExColumnNo <> "[NONE]" Then
                        objHost.FullName = oRow(objImportWebSetting.FullNameExColumnNo).ToString
                    End If
                Else
                    If objImportWebSetting.FullNameColumnNo <> "[NONE]" Then
                        objHost.FullName = oRow(objImportWebSetting.FullNameColumnNo).ToString
                    ElseIf objImportWebSetting.FullNameExColumnNo <> "[NONE]" Then
                        objHost.FullName = oRow(objImportWebSetting.FullNameExColumnNo).ToString
                    End If
                End If

                ' The remaining fields each read their mapped column or fall back to an empty
                ' string, except ExternalID, which falls back to the text "NULL".
                If Not oData Is Nothing Then
                    If objImportWebSetting.ExternalIdColumnNo <> "[NONE]" Then
                        objHost.ExternalID = oRow(objImportWebSetting.ExternalIdColumnNo).ToString
                    Else
                        objHost.ExternalID = "NULL"
                    End If

                    If objImportWebSetting.EmailColumnNo <> "[NONE]" Then
                        objHost.Email = oRow(objImportWebSetting.EmailColumnNo).ToString
                    Else
                        objHost.Email = ""
                    End If

                    If objImportWebSetting.PhoneColumnNo <> "[NONE]" Then
                        objHost.PhoneNumber = oRow(objImportWebSetting.PhoneColumnNo).ToString
                    Else
                        objHost.PhoneNumber = ""
                    End If

                    If objImportWebSetting.CellPhoneColumnNo <> "[NONE]" Then
                        objHost.CellPhone = oRow(objImportWebSetting.CellPhoneColumnNo).ToString
                    Else
                        objHost.CellPhone = ""
                    End If

                    If objImportWebSetting.DepartmentColumnNo <> "[NONE]" Then
                        objHost.Department = oRow(objImportWebSetting.DepartmentColumnNo).ToString
                    Else
                        objHost.Department = ""
                    End If

                    If objImportWebSetting.LocationColumnNo <> "[NONE]" Then
                        objHost.Location = oRow(objImportWebSetting.LocationColumnNo).ToString
                    Else
                        objHost.Location = ""
                    End If

                    If objImportWebSetting.CompanyColumnNo <> "[NONE]" Then
                        objHost.Company = oRow(objImportWebSetting.CompanyColumnNo).ToString
                    Else
                        objHost.Company = ""
                    End If

                    If objImportWebSetting.UserIdColumnNo <> "[NONE]" Then
                        objHost.UserName = oRow(objImportWebSetting.UserIdColumnNo).ToString
                    Else
                        objHost.UserName = ""
                    End If
                End If

                ' ADSettingID carries the web setting's ID, marking the host as coming from this
                ' source.
                objHost.ADSettingID = importHostWebSetting.ID

                ' Same filter as the SQL import: a host whose FullName is unset or empty is
                ' discarded, while a blank two-part name " " is kept.
                If objHost.FullName <> String.Empty Then
                    resultList.Add(objHost)
                End If
            Next
        End If

        objImportWebSetting = Nothing
        Return resultList
    End Function


    ''' <summary>
    ''' Combines two web API tables into one list: rows of the first table are mapped with
    ''' importHostWebSetting and come first, and rows of the second are mapped with
    ''' importHostWebSettingAzure and appended after them. Either table may be Nothing or empty and
    ''' is then skipped, so the result is empty but not Nothing when both are. Rows present in both
    ''' tables are not merged, so one person found in both sources yields two hosts with different
    ''' ADSettingID values.
    ''' </summary>
    Public Shared Function GetWebApiHostListWithAzure(ByVal importHostWebSetting As ImportHostWebSetting, ByVal importHostWebSettingAzure As ImportHostWebSettingAzure, ByVal DtTblImportWebApiData As DataTable, ByVal DtTblImportWebApiDataAzure As DataTable) As Host.List
        Dim resultList As New Host.List
        Dim oData As DataTable
        Dim objImportWebSetting As ImportHostWebSetting = importHostWebSetting

        ' First pass: the same mapping rules as GetWebApiHostList, applied with the non-Azure
        ' setting.
        If Not DtTblImportWebApiData Is Nothing AndAlso DtTblImportWebApiData.Rows.Count > 0 Then
            oData = DtTblImportWebApiData
            For Each oRow As DataRow In oData.Rows
                Dim objHost As New Host
                If objImportWebSetting.FullNameColumnNo <> "[NONE]" AndAlso objImportWebSetting.FullNameExColumnNo <> "[NONE]" Then
                    If objImportWebSetting.FullNameColumnNo <> "[NONE]" AndAlso objImportWebSetting.FullNameExColumnNo <> "[NONE]" Then
                        objHost.FullName = oRow(objImportWebSetting.FullNameColumnNo).ToString & " " & oRow(objImportWebSetting.FullNameExColumnNo).ToString
                    ElseIf objImportWebSetting.FullNameColumnNo <> "[NONE]" Then
                        objHost.FullName = oRow(objImportWebSetting.FullNameColumnNo).ToString
                    ElseIf objImportWebSetting.FullNameExColumnNo <> "[NONE]" Then
                        objHost.FullName = oRow(objImportWebSetting.FullNameExColumnNo).ToString
                    End If
                Else
                    If objImportWebSetting.FullNameColumnNo <> "[NONE]" Then
                        objHost.FullName = oRow(objImportWebSetting.FullNameColumnNo).ToString
                    ElseIf objImportWebSetting.FullNameExColumnNo <> "[NONE]" Then
                        objHost.FullName = oRow(objImportWebSetting.FullNameExColumnNo).ToString
                    End If
                End If

                If Not oData Is Nothing Then
                    If objImportWebSetting.ExternalIdColumnNo <> "[NONE]" Then
                        objHost.ExternalID = oRow(objImportWebSetting.ExternalIdColumnNo).ToString
                    Else
                        objHost.ExternalID = "NULL"
                    End If

                    If objImportWebSetting.EmailColumnNo <> "[NONE]" Then
                        objHost.Email = oRow(objImportWebSetting.EmailColumnNo).ToString
                    Else
                        objHost.Email = ""
                    End If

                    If objImportWebSetting.PhoneColumnNo <> "[NONE]" Then
                        objHost.PhoneNumber = oRow(objImportWebSetting.PhoneColumnNo).ToString
                    Else
                        objHost.PhoneNumber = ""
                    End If

                    If objImportWebSetting.CellPhoneColumnNo <> "[NONE]" Then
                        objHost.CellPhone = oRow(objImportWebSetting.CellPhoneColumnNo).ToString
                    Else
                        objHost.CellPhone = ""
                    End If

                    If objImportWebSetting.DepartmentColumnNo <> "[NONE]" Then
                        objHost.Department = oRow(objImportWebSetting.DepartmentColumnNo).ToString
                    Else
                        objHost.Department = ""
                    End If

                    If objImportWebSetting.LocationColumnNo <> "[NONE]" Then
                        objHost.Location = oRow(objImportWebSetting.LocationColumnNo).ToString
                    Else
                        objHost.Location = ""
                    End If

                    If objImportWebSetting.CompanyColumnNo <> "[NONE]" Then
                        objHost.Company = oRow(objImportWebSetting.CompanyColumnNo).ToString
                    Else
                        objHost.Company = ""
                    End If

                    If objImportWebSetting.UserIdColumnNo <> "[NONE]" Then
                        objHost.UserName = oRow(objImportWebSetting.UserIdColumnNo).ToString
                    Else
                        objHost.UserName = ""
                    End If
                End If

                objHost.ADSettingID = importHostWebSetting.ID

                If objHost.FullName <> String.Empty Then
                    resultList.Add(objHost)
                End If
            Next
        End If

        objImportWebSetting = Nothing

        'Add Azure Rows To Global ResultList Start
        Dim objImportWebSettingAzure As ImportHostWebSettingAzure = importHostWebSettingAzure
        ' The second pass reuses oData for the second table, and its mapping values come from the
        ' Azure setting, so the two sources may use different column names.
        If Not DtTblImportWebApiDataAzure Is Nothing AndAlso DtTblImportWebApiDataAzure.Rows.Count > 0 Then
            oData = DtTblImportWebApiDataAzure
            For Each oRow As DataRow In oData.Rows
                Dim objHost As New Host
                If objImportWebSettingAzure.FullNameColumnNo <> "[NONE]" AndAlso objImportWebSettingAzure.FullNameExColumnNo <> "[NONE]" Then
                    If objImportWebSettingAzure.FullNameColumnNo <> "[NONE]" AndAlso objImportWebSettingAzure.FullNameExColumnNo <> "[NONE]" Then
                        objHost.FullName = oRow(objImportWebSettingAzure.FullNameColumnNo).ToString & " " & oRow(objImportWebSettingAzure.FullNameExColumnNo).ToString
                    ElseIf objImportWebSettingAzure.FullNameColumnNo <> "[NONE]" Then
                        objHost.FullName = oRow(objImportWebSettingAzure.FullNameColumnNo).ToString
                    ElseIf objImportWebSettingAzure.FullNameExColumnNo <> "[NONE]" Then
                        objHost.FullName = oRow(objImportWebSettingAzure.FullNameExColumnNo).ToString
                    End If
                Else
                    If objImportWebSettingAzure.FullNameColumnNo <> "[NONE]" Then
                        objHost.FullName = oRow(objImportWebSettingAzure.FullNameColumnNo).ToString
                    ElseIf objImportWebSettingAzure.FullNameExColumnNo <> "[NONE]" Then
                        objHost.FullName = oRow(objImportWebSettingAzure.FullNameExColumnNo).ToString
                    End If
                End If

                If Not oData Is Nothing Then
                    If objImportWebSettingAzure.ExternalIdColumnNo <> "[NONE]" Then
                        objHost.ExternalID = oRow(objImportWebSettingAzure.ExternalIdColumnNo).ToString
                    Else
                        objHost.ExternalID = "NULL"
                    End If

                    If objImportWebSettingAzure.EmailColumnNo <> "[NONE]" Then
                        objHost.Email = oRow(objImportWebSettingAzure.EmailColumnNo).ToString
                    Else
                        objHost.Email = ""
                    End If

                    If objImportWebSettingAzure.PhoneColumnNo <> "[NONE]" Then
                        objHost.PhoneNumber = oRow(objImportWebSettingAzure.PhoneColumnNo).ToString
                    Else
                        objHost.PhoneNumber = ""
                    End If

                    If objImportWebSettingAzure.CellPhoneColumnNo <> "[NONE]" Then
                        objHost.CellPhone = oRow(objImportWebSettingAzure.CellPhoneColumnNo).ToString
                    Else
                        objHost.CellPhone = ""
                    End If

                    If objImportWebSettingAzure.DepartmentColumnNo <> "[NONE]" Then
                        objHost.Department = oRow(objImportWebSettingAzure.DepartmentColumnNo).ToString
                    Else
                        objHost.Department = ""
                    End If

                    If objImportWebSettingAzure.LocationColumnNo <> "[NONE]" Then
                        objHost.Location = oRow(objImportWebSettingAzure.LocationColumnNo).ToString
                    Else
                        objHost.Location = ""
                    End If

                    If objImportWebSettingAzure.CompanyColumnNo <> "[NONE]" Then
                        objHost.Company = oRow(objImportWebSettingAzure.CompanyColumnNo).ToString
                    Else
                        objHost.Company = ""
                    End If

                    If objImportWebSettingAzure.UserIdColumnNo <> "[NONE]" Then
                        objHost.UserName = oRow(objImportWebSettingAzure.UserIdColumnNo).ToString
                    Else
                        objHost.UserName = ""
                    End If
                End If

                ' Hosts from this pass carry the Azure setting's ID, which keeps the two sources
                ' distinguishable inside the one list.
                objHost.ADSettingID = importHostWebSettingAzure.ID

                If objHost.FullName <> String.Empty Then
                    resultList.Add(objHost)
                End If
            Next
        End If

        objImportWebSettingAzure = Nothing
        'Add Azure Rows To Global ResultList End

        Return resultList
    End Function


    ''' <summary>
    ''' Returns a table named "tblQuery"; on any failure the error is logged and Nothing is returned.
    ''' </summary>
    Public Shared Function GetDataTable(ByVal importHostSQLSetting As ImportHostSqlSetting) As DataTable
        ' The connection string uses SQL authentication with the stored user ID and password on
        ' the given server and database; no other builder options are set, so the client defaults
        ' apply.
        Dim oStringBuilder As New SqlConnectionStringBuilder
        Dim oDataTable As DataTable
        With importHostSQLSetting
            oStringBuilder.DataSource = .ServerName
            oStringBuilder.UserID = .UserID
            oStringBuilder.Password = .Password
            oStringBuilder.InitialCatalog = .DatabaseName
        End With

        ' The table is created before the Try, but the Catch returns Nothing rather than this
        ' table, so a caller never receives a partly filled one.
        oDataTable = New DataTable("tblQuery")
        Try
            Dim query As String = String.Empty

            ' A non-blank SQLQuery takes precedence and runs as written; only when it is blank is
            ' a SELECT over every column of TableName built. Example: TableName "dbo.Hosts" gives
            ' "SELECT * FROM dbo.Hosts". If both are blank the command text stays empty and Fill
            ' throws, which the Catch turns into Nothing.
            If Trim(importHostSQLSetting.SQLQuery) = String.Empty Then
                If importHostSQLSetting.TableName <> String.Empty Then
                    query = "SELECT * FROM " & importHostSQLSetting.TableName
                End If
            Else
                query = importHostSQLSetting.SQLQuery
            End If

            Dim Connection As New SqlConnection(oStringBuilder.ConnectionString)
            Dim DataAdapter As New SqlDataAdapter(query, Connection)
            ' Fill opens the closed connection itself and closes it when done. The resulting
            ' column order follows the query's select list, and that order is what the 1-based
            ' column numbers in GetHostList refer to.
            DataAdapter.Fill(oDataTable)
            DataAdapter.Dispose()
        Catch ex As Exception
            ' The message goes to the event log under source "SolveZo" as an error; the Nothing
            ' returned here is what GetHostList passes on to its caller.
            LogEvent.AddEventLog("ImportSqlManager", "ImportSqlManager:GetDataTable: " & ex.Message, "SolveZo", EventLogEntryType.Error, 0)
            Return Nothing
        End Try
        Return oDataTable
    End Function
End Class
