' Runs a wizard dialog that collects list export options: list scope and picture options on the
' first page, an output file path on the second, then a blank page. The pages are held in a list,
' and ShowMe swaps the current one into Panel1 and sets the Next button's text and enabled state.
' Change events from the pages store the chosen paths and re-check whether Next is allowed. The
' Load handler must fill the page list before ShowMe runs. The ShowDialog overload reads the page
' controls after an OK close and returns them as a FileSaveDialogResult.
Imports SolveZo.Common

''' <summary>
''' Holds the export choices returned by the wizard; fields left unset keep these defaults.
''' </summary>
Public Class FileSaveDialogResult
    Public ListType As ListType = ListType.CurrentList
    Public FilePath As String = String.Empty
    Public ExportPicturesToEachRow As Boolean = False
    Public ExportPicturesToDestination As Boolean = False
    Public ExportPicturesDestinationPath As String = String.Empty
End Class

Public Class ExportListWizardUI
    Implements Alnovik.ApplicationFramework.ILocalizable

    Private _page As New List(Of UserControl)
    Private WithEvents _SelectListType As New ExportListWizard
    Private WithEvents _SelectFilePath As New SelectPath
    Private WithEvents _BlankPage As New BlankControl
    ''' <summary>
    ''' One-based page number; ShowMe subtracts one to index _page, so 1 is the first page.
    ''' </summary>
    Private _currentPageIndex As Integer = 1
    Private _exportWithPictures As Boolean = False
    ''' <summary>
    ''' Cached from ImagePathChanged and copied into the result only when the destination checkbox
    ''' is checked.
    ''' </summary>
    Private _ImagesPath As String = String.Empty
    Private _filePath As String = String.Empty

    Public Sub New(ByVal mExportWithPictures As Boolean)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _exportWithPictures = mExportWithPictures
    End Sub

    Public Sub Localize() Implements Alnovik.ApplicationFramework.ILocalizable.Localize
        With ManagerApplication.Singleton.Resources.Strings
            btnPrevious.Text = .ButtonPrevious
            btnNext.Text = .ButtonNext
            btnCancel.Text = .ButtonCancel
        End With
    End Sub

    Private Sub ExportListUI_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        _SelectListType.Localize()
        _SelectFilePath.Localize()
        ' Hiding the checkboxes does not clear them; ShowDialog still reads their Checked state.
        _SelectListType.chkExportPicturesToEachRow.Visible = _exportWithPictures
        _SelectListType.chkExportPicturesToDestination.Visible = _exportWithPictures

        ' The order of these adds fixes the page sequence: 1 list type, 2 file path, 3 blank.
        _page.Add(_SelectListType)
        _page.Add(_SelectFilePath)
        _page.Add(_BlankPage)
        Me.Localize()
        ShowMe()
    End Sub

    ''' <summary>
    ''' Returns Nothing unless the form closed with OK, so callers must check for Nothing before
    ''' using the result.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal owner As System.Windows.Forms.IWin32Window) As FileSaveDialogResult
        Dim dr As DialogResult = MyBase.ShowDialog(owner)
        If dr = Windows.Forms.DialogResult.OK Then
            Dim result As New FileSaveDialogResult

            If _SelectListType.radEntireList.Checked = True Then
                result.ListType = ListType.CurrentList
            Else
                result.ListType = ListType.SelectedList
            End If

            If _SelectListType.chkExportPicturesToEachRow.Checked = True Then
                result.ExportPicturesToEachRow = True
            End If

            If _SelectListType.chkExportPicturesToDestination.Checked = True Then
                result.ExportPicturesToDestination = True
                result.ExportPicturesDestinationPath = _ImagesPath
            End If

            ' Taken from the FilePathChanged cache rather than read from the text box here.
            result.FilePath = _filePath

            Return result
        Else
            Return Nothing
        End If

    End Function

    Private Sub ShowMe()
        Dim currentPage As UserControl = _page.Item(_currentPageIndex - 1)
        currentPage.Dock = DockStyle.Fill
        Panel1.Controls.Clear()
        Panel1.Controls.Add(currentPage)

        ' set the state of move forward and backward button according to the index of current page
        btnPrevious.Enabled = Not _currentPageIndex = 1
        btnNext.Enabled = Not _page.Count = _currentPageIndex

        ' With three pages this matches index 2, the file path page, and sets the button to
        ' Export; Next then closes the dialog, so the blank page is not shown this way.
        If _currentPageIndex = _page.Count - 1 Then
            ' last page, show only export and cancel button, depends on other options
            btnNext.Text = ManagerApplication.Singleton.Resources.Strings.ButtonExport
            ' Overrides the enabled state set above, so Export stays disabled until a file path is
            ' typed.
            btnNext.Enabled = Not _SelectFilePath.txtFilePath.Text = String.Empty

        Else
            ' not last page
            btnNext.Text = ManagerApplication.Singleton.Resources.Strings.ButtonNext
            ' On the first page, Next stays disabled while pictures go to a destination and no
            ' directory is given.
            If _SelectListType.chkExportPicturesToDestination.Checked = True Then
                btnNext.Enabled = Not _SelectListType.txtDirectoryPath.Text = String.Empty
            Else
                btnNext.Enabled = True
            End If
        End If

    End Sub

    Private Sub _SelectListType_ImagePathChanged() Handles _SelectListType.ImagePathChanged

        If _SelectListType.chkExportPicturesToDestination.Checked = True Then
            _ImagesPath = _SelectListType.txtDirectoryPath.Text
            btnNext.Enabled = Not _ImagesPath = String.Empty
        Else
            btnNext.Enabled = True
        End If

    End Sub

    Private Sub _SelectFilePath_FilePathChanged() Handles _SelectFilePath.FilePathChanged
        _filePath = _SelectFilePath.txtFilePath.Text
        btnNext.Enabled = Not _filePath = String.Empty
    End Sub

    Private Sub btnPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrevious.Click
        _currentPageIndex = _currentPageIndex - 1
        ShowMe()
    End Sub

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        ' The branch depends on the localized button text that ShowMe set, so both must use the
        ' same resource string.
        If btnNext.Text <> ManagerApplication.Singleton.Resources.Strings.ButtonExport Then
            _currentPageIndex = _currentPageIndex + 1
            ShowMe()
        Else
            ' the last page. 
            Me.DialogResult = DialogResult.OK
            Me.Close()
        End If

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()

    End Sub

End Class
