' Shows a router's WiFi scratch codes in a list view and lets the user add, edit, delete, import
' and export them. ShowDialog localizes the form, fills the list, stores the router and then opens
' modally. Each change runs a business service through a new ServiceSession and then reloads the
' whole list with ShowObject. Each row is a ScratchCodeListViewItem that holds the WIFIScratchCode
' it shows, so the selection helpers read codes back from rows, not from cell text. The add, edit
' and import handlers read the router field, so it must be set before they run.
Imports System.Windows.Forms
Imports Alnovik.ApplicationFramework

Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices
Imports Alnovik.BusinessServices
Imports SolveZo.Common
Imports SolveZo.Common.CommonFunctions

Public Class EditManageWiFiScratchCode
    Implements ILocalizable
#Region "Fields"
    ''' <summary>
    ''' Router whose codes are managed; ShowDialog sets it, the save and import services receive it,
    ''' and its UseDayCode flag is passed to the date editor.
    ''' </summary>
    Private _router As RouterScratchCodes = Nothing
#End Region
#Region "Constructor"

    Public Sub New()
        InitializeComponent()
    End Sub
#End Region
#Region "Methods"
    ''' <summary>
    ''' Returns True only when the form closes with OK; the list is loaded before the router is
    ''' stored, which works because ShowObject does not read it.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal owner As IWin32Window, ByVal router As RouterScratchCodes) As Boolean
        Me.Localize()
        ShowObject()
        _router = router
        If Me.ShowDialog(owner) = Windows.Forms.DialogResult.OK Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Some captions reuse strings defined for other screens of the application.
    ''' </summary>
    Public Sub Localize() Implements ILocalizable.Localize
        Dim strings As ManagerStringTable = ManagerApplication.Singleton.Resources.Strings

        lblInfoTextHeader.Text = strings.EditManageWiFiScratchCode_lblInfoTextHeader
        btnOK.Text = strings.ButtonOK
        colDate.Text = strings.VisitInfoUI_lblTime

        tsbImport.Text = strings.VisitorListUI_tsbImport
        tsbExport.Text = strings.VisitorListUI_tsbExport
        tsbAddNew.Text = strings.HostListUI_tsbNew
        tsbEdit.Text = strings.HostListUI_tsbEdit
        tsbDelete.Text = strings.HostListUI_tsbDelete
        btnOK.Text = strings.ButtonOK
        strings = Nothing
    End Sub
    Private Sub FillUsed()

    End Sub
    ''' <summary>
    ''' With no row selected, every row is offered for deletion; otherwise only the selected rows
    ''' are. The list is reloaded whenever codes were offered, whether or not the user confirmed.
    ''' </summary>
    Private Sub tsbDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbDelete.Click
        Dim noneSelected As Boolean = (lvwScratchCode.SelectedItems.Count = 0)
        Dim delList As WIFIScratchCodeList = GetListItem(noneSelected)
        If delList IsNot Nothing AndAlso delList.Count > 0 Then
            DeleteCode(delList)
            ShowObject()
        End If
    End Sub
    ''' <summary>
    ''' True collects every row and False only the selected rows; when no rows qualify it returns an
    ''' empty list, not Nothing.
    ''' </summary>
    Private Overloads Function GetListItem(ByVal all As Boolean) As WIFIScratchCodeList
        Dim retList As New WIFIScratchCodeList
        If (all = True) Then
            Dim items = lvwScratchCode.Items
            If (items.Count > 0) Then
                For Each item As ScratchCodeListViewItem In items
                    retList.Add(item.ScratchCode)
                Next
            End If
        Else
            Dim items = lvwScratchCode.SelectedItems
            If (items.Count > 0) Then
                For Each item As ScratchCodeListViewItem In items
                    retList.Add(item.ScratchCode)
                Next
            End If
        End If
        Return retList
    End Function
    ''' <summary>
    ''' The single reload point after every change: it clears the view and refills it from a fresh
    ''' BsWIFIScratchCodeGetList result.
    ''' </summary>
    Private Overloads Sub ShowObject()
        lvwScratchCode.Items.Clear()
        Dim getList As New BsWIFIScratchCodeGetList
        Dim session As New ServiceSession
        session.ExecuteService(getList)

        For Each code As WIFIScratchCode In getList.Result
            lvwScratchCode.Items.Add(New ScratchCodeListViewItem(code))
        Next
    End Sub
    Private Overloads Sub DeleteCode(ByVal codeList As WIFIScratchCodeList)
        Dim cnt As Integer = codeList.Count
        Dim questionText As String = String.Empty
        With ManagerApplication.Singleton.Resources.Strings
            ' A single code is checked first, so its key is named even when it is the only row; a
            ' count equal to all rows gets the delete-all text, any other count is inserted into
            ' the partial text, e.g. 3 of 10 rows gives "3".
            If cnt = 1 Then
                questionText = .ApplyMacros(ManagerApplication.Singleton.Resources.Strings.HostListUI_TextDeleteHostQuestion, codeList(0).Key)
            ElseIf cnt = lvwScratchCode.Items.Count Then
                questionText = .ApplyMacros(ManagerApplication.Singleton.Resources.Strings.EditWiFiScratchCode_TextDeleteHAllCodeQuestion, cnt.ToString)
            Else
                questionText = .ApplyMacros(ManagerApplication.Singleton.Resources.Strings.EditWiFiScratchCode_TextDeleteHCodeQuestion, cnt.ToString)
            End If
        End With
        If ManagerApplication.Singleton.Resources.ShowQuestionYesNo(questionText, ManagerApplication.Singleton.Resources.Strings.HostListUI_TextConfirmDelete) Then
            ' Nothing is deleted if the user answers No; otherwise each code is deleted by its own
            ' service call on one shared session.
            Dim session As New ServiceSession
            For Each code As WIFIScratchCode In codeList
                Dim delCode As New BsWIFIScratchCodeDeleteCode
                delCode.ScratchCode = code
                session.ExecuteService(delCode)
            Next
        End If
    End Sub
    ''' <summary>
    ''' A new code starts active and is saved with BsWIFIScratchCodeSaveCode only if the date editor
    ''' returns True; the True argument here and False in EditItem tell the editor apart for add and
    ''' edit.
    ''' </summary>
    Private Sub tsbAddNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbAddNew.Click
        Dim ui As New EditWIFIScratchCodeDate
        Dim scratchCode As New WIFIScratchCode
        scratchCode.IsActive = True
        If ui.ShowDialog(Me, True, scratchCode, _router.UseDayCode) Then
            Dim session As New ServiceSession
            Dim saveCode As New BsWIFIScratchCodeSaveCode(_router)
            saveCode.ScratchCode = scratchCode
            session.ExecuteService(saveCode)
            ShowObject()
        End If
    End Sub
    ''' <summary>
    ''' Returns the first selected code, or Nothing when no row is selected.
    ''' </summary>
    Private Function GetItem() As WIFIScratchCode
        Dim items = lvwScratchCode.SelectedItems
        If (items.Count > 0) Then
            For Each item As ScratchCodeListViewItem In items
                Return item.ScratchCode
            Next
        End If
        Return Nothing
    End Function
    Private Sub tsbEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbEdit.Click
        Dim code As WIFIScratchCode = GetItem()
        If code Is Nothing Then
            Return
        End If
        EditItem(code)
    End Sub
    ''' <summary>
    ''' The same object given to the editor is then passed to BsWIFIScratchCodeSetCode, so values
    ''' set by the editor reach the service through it.
    ''' </summary>
    Private Sub EditItem(ByVal scratchCode As WIFIScratchCode)
        Dim ui As New EditWIFIScratchCodeDate
        If ui.ShowDialog(Me, False, scratchCode, _router.UseDayCode) Then
            Dim session As New ServiceSession
            Dim saveCode As New BsWIFIScratchCodeSetCode(_router)
            saveCode.ScratchCode = scratchCode
            session.ExecuteService(saveCode)
            ShowObject()
        End If
    End Sub
    Private Sub tsbExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbExport.Click
        Dim expListDg As New ExportListWizardUI(False)
        Dim ret As FileSaveDialogResult = expListDg.ShowDialog(Me)
        ' Export only proceeds when the wizard returns a result with a non-empty file path.
        If ret IsNot Nothing AndAlso ret.FilePath <> String.Empty Then
            ' The Temp folder under the common application data directory is deleted with its
            ' contents before exporting.
            Dim folderPath As String = System.IO.Path.Combine(System.Environment.GetFolderPath(System.Environment.SpecialFolder.CommonApplicationData), ManagerApplication.Singleton.ApplicationShortName & "\Temp")
            If System.IO.Directory.Exists(folderPath) Then
                System.IO.Directory.Delete(folderPath, True)
            End If
            ' CurrentList maps to all=True, so it exports every row; any other choice exports only
            ' the selected rows.
            Dim expList As WIFIScratchCodeList = GetListItem(ret.ListType = ListType.CurrentList)
            Dim dt As New DataTable()
            dt.Columns.Add("ScratchCode")
            dt.Columns.Add("Date")
            For Each use As WIFIScratchCode In expList
                Dim dr As DataRow = dt.NewRow()
                Dim count As Integer = 0
                ' count follows the column index, so each value lands in its matching column: the
                ' key, then the short date.
                For Each col As DataColumn In dt.Columns
                    Select Case col.ToString()
                        Case "ScratchCode"
                            dr.Item(count) = use.Key.ToString
                            Exit Select
                        Case "Date"
                            dr.Item(count) = use.DateToUse.ToShortDateString
                            Exit Select
                    End Select
                    count = count + 1
                Next
                dt.Rows.Add(dr)
            Next
            'Excel export
            Try
                Dim workBook As New SmartXLS.WorkBook
                ' The first row holds the column names as headers, starting at cell 0,0; that row
                ' is then made bold.
                workBook.ImportDataTable(dt, True, 0, 0, dt.Rows.Count, dt.Columns.Count)
                Dim style As SmartXLS.RangeStyle = workBook.getRangeStyle(0, 0, 0, dt.Columns.Count)
                style.FontBold = True
                workBook.setRangeStyle(style, 0, 0, 0, dt.Columns.Count)
                For i As Integer = 0 To dt.Columns.Count - 1
                    workBook.setColWidthAutoSize(i, True)
                Next
                workBook.writeXLSX(ret.FilePath)
                ' Explorer opens the written file; any failure in this block shows the full
                ' exception text.
                Process.Start("explorer.exe", ret.FilePath)
            Catch ex As Exception
                MessageBox.Show(ex.ToString())
            End Try
        End If
    End Sub


    ''' <summary>
    ''' ch flips on every click of any column, so the sort direction alternates even when the user
    ''' switches to a different column.
    ''' </summary>
    Private Sub lvwScratchCode_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lvwScratchCode.ColumnClick
        ch = Not ch
        Dim compare As New ListViewStringSorter(e.Column, ch)
        lvwScratchCode.ListViewItemSorter = compare
        lvwScratchCode.Sort()
    End Sub
    Private Sub lvwScratchCode_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvwScratchCode.MouseDoubleClick
        Dim item As WIFIScratchCode = GetItem()
        EditItem(item)
    End Sub

    ''' <summary>
    ''' The list is reloaded only when the import dialog returns True.
    ''' </summary>
    Private Sub tsbImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbImport.Click

        Dim importUI As New ImportScratchListUI()
        If importUI.ShowDialog(Me, _router) = True Then
            ShowObject()
        End If

    End Sub

    Private Sub lvwScratchCode_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwScratchCode.SelectedIndexChanged

    End Sub
#End Region

#Region "Helper classes"
    ''' <summary>
    ''' A list row that keeps its scratch code object; the first cell is the key with three leading
    ''' spaces and the second is the used date.
    ''' </summary>
    Private Class ScratchCodeListViewItem
        Inherits ListViewItem
        Public ScratchCode As WIFIScratchCode

        Public Sub New(ByVal item As WIFIScratchCode)

            MyBase.New(New String() {"   " & item.Key, GetUsedDate(item.DateToUse)})
            ScratchCode = item
        End Sub

        ''' <summary>
        ''' A year of 1, the default Date value, is treated as unused and shown blank; other dates
        ''' use the fixed yyyy-MM-dd pattern.
        ''' </summary>
        Public Shared Function GetUsedDate(ByVal time As Date) As String
            Dim ret As String = String.Empty
            If time.Year = 1 Then
                Return String.Empty
            End If
            Return time.ToString("yyyy-MM-dd")
        End Function

    End Class
#End Region

#Region "Properties"
    ''' <summary>
    ''' Sort direction flag, inverted on each column click.
    ''' </summary>
    Private ch As Boolean
#End Region
End Class
