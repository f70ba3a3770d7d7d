' Shows a dialog listing WiFi scratch codes with the visitor, company, date and time of use,
' location and check-in computer for each, fetched through a business service into a list view.
' The caller passes a RouterScratchCodes object whose UseDayCode flag the dialog's checkbox edits.
' Searching, importing and clearing history all reload the list through ShowObject. Export turns
' either every listed code or only the selected ones into a bold-headed XLSX workbook and opens
' it. Other toolbar buttons open the import and manage-unused-codes dialogs, passing the same
' router object.
Imports System.Windows.Forms
Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices
Imports SolveZo.Common
Imports Alnovik.ApplicationFramework
Imports Alnovik.BusinessServices

Public Class EditWiFiScratchCode
    Implements ILocalizable
    ''' <summary>
    ''' Router whose UseDayCode flag the checkbox edits; it is assigned in ShowDialog and must be
    ''' set before the checkbox changes, because the CheckedChanged handler writes to it.
    ''' </summary>
    Private _router As RouterScratchCodes
    Private _infoTextheader As String = String.Empty

    ''' <summary>
    ''' List row that keeps the WIFIScratchCode it shows, so export and selection can read the
    ''' business object back instead of parsing cell text.
    ''' </summary>
    Private Class ScratchCodeListViewItem
        Inherits ListViewItem
        Public ScratchCode As WIFIScratchCode

        Public Sub New(ByVal item As WIFIScratchCode)
            ' Cell order must match the list view's column order: key (padded with three spaces),
            ' name, company, date, time, used, location, computer.
            MyBase.New(New String() {"   " & item.Key, item.Occasion.Visitor.FullName, item.Occasion.Visitor.Company, GetUsedDate(item.UsedTime), GetUsedTime(item.UsedTime), GetActiveText(item.IsActive), item.Occasion.Location.LocationName, item.Occasion.CheckInSource.ComputerName})
            ScratchCode = item
        End Sub

        ''' <summary>
        ''' Returns the "Yes" text when the code is not active and "No" when it is, so the column
        ''' reads as "used".
        ''' </summary>
        Public Shared Function GetActiveText(ByVal active As Boolean) As String
            If Not active Then
                Return ManagerApplication.Singleton.Resources.Strings.ButtonYes
            End If
            Return ManagerApplication.Singleton.Resources.Strings.ButtonNo
        End Function

        ''' <summary>
        ''' A year of 1 marks a default DateTime, meaning the code was never used, so both the date
        ''' and time cells stay blank. For example, 2023-05-04 14:07 gives "2023-05-04" here and
        ''' "14:07" from GetUsedTime.
        ''' </summary>
        Public Shared Function GetUsedDate(ByVal time As DateTime) As String
            Dim s As String = String.Empty
            If time.Year = 1 Then
                Return String.Empty
            End If
            Return time.ToString("yyyy-MM-dd")
        End Function

        Public Shared Function GetUsedTime(ByVal time As DateTime) As String
            Dim s As String = String.Empty
            If time.Year = 1 Then
                Return String.Empty
            End If
            Return time.ToString("HH:mm")
        End Function
    End Class

    ''' <summary>
    ''' Returns True only when the user closes with OK. The UseDayCode flag is then written back
    ''' from the checkbox.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal owner As IWin32Window, ByVal router As RouterScratchCodes) As Boolean
        Me.Localize()

        ' The router must be assigned before the checkbox is set below, because setting Checked
        ' raises CheckedChanged, which writes to _router.
        Me._router = router
        Me.ShowObject(String.Empty, SearchOptions.ActiveState.All)
        Me.chkUseDayCode.Checked = Me._router.UseDayCode
        If ShowDialog(owner) = System.Windows.Forms.DialogResult.OK Then
            Me._router.UseDayCode = Me.chkUseDayCode.Checked
            Return True
        End If
        Return False
    End Function

#Region "ILocalizable Members"

    ''' <summary>
    ''' Strings come from the application's resource set; several column headers reuse texts from
    ''' the visit occasion list.
    ''' </summary>
    Public Sub Localize() Implements Alnovik.ApplicationFramework.ILocalizable.Localize
        With ManagerApplication.Singleton.Resources.Strings
            btnOK.Text = .ButtonOK
            colLoggedIn.Text = .VisitOccasionListUI_lvwOccasionsLoggedInLocationCol
            colName.Text = .VisitOccasionListUI_lvwOccasionsVisitorCol
            colCompany.Text = .VisitOccasionListUI_lvwOccasionsVisitorsCompanySourceCol
            colLocation.Text = .VisitOccasionListUI_lvwOccasionsLocationCol
            ' Date
            colDate.Text = .VisitOccasionListUI_lvwOccasionsTimeInCol
            colTime.Text = .VisitOccasionListUI_lvwOccasionsLoggedInTimeCol
            tslSearch.Text = .EditWiFiScratchCode_tslSearch + ":"
            colIsUsed.Text = .EditWiFiScratchCode_tslUsed
            tsbMangeNotUsedScratchCode.Text = .EditManageWiFiScratchCode_lblInfoTextHeader
            btnClearHostory.Text = .EditWiFiScratchCode_ClearHistory
            tsbImport.Text = .VisitorListUI_tsbImport
            tsbExport.Text = .VisitorListUI_tsbExport
            lblInfoTextHeader.Text = _infoTextheader
            chkUseDayCode.Text = .EditWiFiScratchCode_chkUseDayCode
            Me.Text = .EditWiFiScratchCode_lblHeader
            lblInfoTextHeader.Text = .EditWiFiScratchCode_lblHeader
        End With
    End Sub

#End Region

    ''' <summary>
    ''' Rebuilds the list from scratch on every call. The key filter is set only when searchKey is
    ''' non-empty, so an empty key fetches all codes that match activeState.
    ''' </summary>
    Private Sub ShowObject(ByVal searchKey As String, ByVal activeState As SearchOptions.ActiveState)
        Me.lvwScratchCode.Items.Clear()
        Dim s As BsWIFIScratchCodeGetLogList
        s = New BsWIFIScratchCodeGetLogList
        Dim ses As ServiceSession = New ServiceSession
        s.SearchOptions.Active = activeState
        If Not String.IsNullOrEmpty(searchKey) Then
            s.SearchOptions.Key = searchKey
        End If
        ses.ExecuteService(s)

        For Each x As WIFIScratchCode In s.Result
            Me.lvwScratchCode.Items.Add(New ScratchCodeListViewItem(x))
        Next
        ' Clear History is enabled only when the reload returned at least one row.
        Me.btnClearHostory.Enabled = Me.lvwScratchCode.Items.Count > 0
    End Sub

    ''' <summary>
    ''' Enter moves focus to the next tab-stop control, searching nested controls and not wrapping
    ''' past the last one.
    ''' </summary>
    Private Sub EditWiFiConnection_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, False)
        End If
    End Sub

    Private Sub lvwScratchCode_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lvwScratchCode.ColumnClick
        ' A Static flag keeps its value between clicks on any column, so each header click flips
        ' the sort direction, even when the user switches to a different column.
        Static m_SortingColumn_Main As Boolean
        Dim objListviewItemComparer As ListViewStringSorter

        m_SortingColumn_Main = Not m_SortingColumn_Main
        objListviewItemComparer = New ListViewStringSorter(e.Column, m_SortingColumn_Main)

        Me.lvwScratchCode.ListViewItemSorter = objListviewItemComparer
        Me.lvwScratchCode.Sort()
    End Sub

    ''' <summary>
    ''' After an import is confirmed the list is reloaded without a key filter, and the search box
    ''' is emptied to match.
    ''' </summary>
    Private Sub tsbImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbImport.Click
        Dim importListUI As New ImportScratchListUI
        If importListUI.ShowDialog(Me, _router) Then
            Me.ShowObject(String.Empty, 0 - 1)
            Me.tssSearch.Text = String.Empty
        End If
    End Sub

    ''' <summary>
    ''' When all is True, returns every row in the list view; otherwise it returns only the selected
    ''' rows. If there are no rows, the list comes back empty. Each row is cast to
    ''' ScratchCodeListViewItem, which holds because ShowObject only adds that type.
    ''' </summary>
    Private Function GetListItem(ByVal all As Boolean) As WIFIScratchCodeList
        Dim s As New WIFIScratchCodeList()

        If all Then
            Dim objListViewItem As ListView.ListViewItemCollection = Me.lvwScratchCode.Items
            Dim itemCount As Integer = objListViewItem.Count()

            If itemCount > 0 Then
                For Each listItem As ScratchCodeListViewItem In objListViewItem
                    s.Add(listItem.ScratchCode)
                Next
            End If
        Else
            Dim objListViewItem As System.Windows.Forms.ListView.SelectedListViewItemCollection = Me.lvwScratchCode.SelectedItems
            Dim itemCount As Integer = objListViewItem.Count

            If itemCount > 0 Then
                For Each listItem As ScratchCodeListViewItem In objListViewItem
                    s.Add(listItem.ScratchCode)
                Next
            End If
        End If

        Return s
    End Function

    Private Sub tsbExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbExport.Click
        Dim wizUI As New ExportListWizardUI(False)
        Dim saveResult As FileSaveDialogResult = wizUI.ShowDialog(Me)
        ' Nothing happens if the wizard returns no result or an empty path.
        If Not saveResult Is Nothing AndAlso (saveResult.FilePath <> String.Empty) Then
            ' Recursively deletes the application's Temp folder under the common application-data
            ' directory before exporting.
            Dim tempFolder As String = System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), ManagerApplication.Singleton.ApplicationShortName & "\Temp")
            If System.IO.Directory.Exists(tempFolder) Then
                System.IO.Directory.Delete(tempFolder, True)
            End If

            ' The CurrentList choice exports every listed row, and any other choice exports only
            ' the selected rows.
            Dim itemList As WIFIScratchCodeList = Me.GetListItem(saveResult.ListType = ListType.CurrentList)

            Dim dt As DataTable = New DataTable
            dt.Columns.Add("ScratchCode")
            dt.Columns.Add("FullName")
            dt.Columns.Add("Company")
            dt.Columns.Add("LoginDate")
            dt.Columns.Add("LoginTime")
            dt.Columns.Add("Used")
            dt.Columns.Add("Location")
            dt.Columns.Add("LoginFrom")
            For Each i As WIFIScratchCode In itemList
                Dim dr As DataRow = dt.NewRow
                ' num tracks the position of the current column, and each Select branch fills the
                ' cell that matches the column's name. The cell values use the same formatting
                ' helpers as the list view.
                Dim num As Integer = 0
                For Each c As DataColumn In dt.Columns
                    Select Case c.ToString
                        Case "ScratchCode"
                            dr(num) = i.Key.ToString
                        Case "FullName"
                            dr(num) = i.Occasion.Visitor.FullName.ToString
                        Case "Location"
                            dr(num) = i.Occasion.Location.LocationName
                        Case "Company"
                            dr(num) = i.Occasion.Visitor.Company.ToString
                        Case "LoginDate"
                            dr(num) = ScratchCodeListViewItem.GetUsedDate(i.UsedTime)
                        Case "LoginTime"
                            dr(num) = ScratchCodeListViewItem.GetUsedTime(i.UsedTime)
                        Case "LoginFrom"
                            dr(num) = i.Occasion.CheckInSource.ComputerName
                        Case "Used"
                            dr(num) = ScratchCodeListViewItem.GetActiveText(i.IsActive)
                    End Select
                    num = num + 1
                Next
                dt.Rows.Add(dr)
            Next

            Try
                Dim book As New SmartXLS.WorkBook
                ' Imports the table with its column names as the header row starting at cell 0,0,
                ' then makes that first row bold and autosizes each column.
                book.ImportDataTable(dt, True, 0, 0, dt.Rows.Count, dt.Columns.Count)
                Dim rs1 As SmartXLS.RangeStyle = book.getRangeStyle(0, 0, 0, dt.Columns.Count)
                rs1.FontBold = True
                book.setRangeStyle(rs1, 0, 0, 0, dt.Columns.Count)
                For i As Integer = 0 To dt.Columns.Count - 1
                    book.setColWidthAutoSize(i, True)
                Next
                book.writeXLSX(saveResult.FilePath)
                ' Opens the saved file through Explorer. Any workbook error is shown as the full
                ' exception text in a message box.
                Process.Start("explorer.exe", saveResult.FilePath)
            Catch ex As Exception
                MessageBox.Show(ex.ToString)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Each key release runs a new service query with the current box text, so typing reloads the
    ''' list on every keystroke.
    ''' </summary>
    Private Sub tssSearch_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tssSearch.KeyUp
        Me.ShowObject(Me.tssSearch.Text, SearchOptions.ActiveState.All)
    End Sub

    Private Sub tsbMangeNotUsedScratchCode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbMangeNotUsedScratchCode.Click
        Dim editList = New EditManageWiFiScratchCode
        editList.ShowDialog(Me, _router)
    End Sub

    ''' <summary>
    ''' Writes the flag to the router at once on every change, including the change ShowDialog makes
    ''' when it loads the checkbox.
    ''' </summary>
    Private Sub chkUseDayCode_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUseDayCode.CheckedChanged
        _router.UseDayCode = Me.chkUseDayCode.Checked
    End Sub

    ''' <summary>
    ''' Reloads the list whether or not the user confirmed the clear.
    ''' </summary>
    Private Sub btnClearHostory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearHostory.Click
        ClearHistory()
        Me.ShowObject(String.Empty, SearchOptions.ActiveState.All)
    End Sub

    Private Sub ClearHistory()
        ' The clear service runs only if the user answers Yes to the confirmation question.
        If ManagerApplication.Singleton.Resources.ShowQuestionYesNo(ManagerApplication.Singleton.Resources.Strings.EditWiFiScratchCode_ClearHistoryQuestion, ManagerApplication.Singleton.Resources.Strings.HostListUI_TextConfirmDelete) Then
            Dim s As ServiceSession = New ServiceSession
            Dim sb As BsWIFIScratchCodeLogHistoryClear = New BsWIFIScratchCodeLogHistoryClear
            s.ExecuteService(sb)
        End If
    End Sub

End Class
