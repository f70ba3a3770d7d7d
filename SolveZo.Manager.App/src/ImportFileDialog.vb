Imports System.IO
Imports SolveZo.Common

''' <summary>
''' A dialog that imports a list from a text, CSV or Excel file: pick the file, read it, confirm the
''' number of rows found, save them. ImportHostListUI, ImportVisitorListUI and ImportPrebookedListUI
''' use it.
''' </summary>
Public MustInherit Class ImportFileDialog
    Inherits Form

    Protected ReadOnly txtFile As New TextBox With {.ReadOnly = True, .Left = 12, .Top = 16, .Width = 300}
    Private WithEvents btnBrowseFile As New Button With {.Left = 318, .Top = 15, .Width = 90, .Text = "..."}
    Private WithEvents lnkTextFileFormat As New LinkLabel With {.Left = 12, .Top = 48, .AutoSize = True}
    Private WithEvents btnOK As New Button With {.Left = 236, .Top = 80, .Enabled = False}
    Private ReadOnly btnCancel As New Button With {.Left = 318, .Top = 80, .DialogResult = DialogResult.Cancel}

    Public Sub New()
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterParent
        MaximizeBox = False
        MinimizeBox = False
        ClientSize = New Size(420, 116)
        Controls.AddRange(New Control() {txtFile, btnBrowseFile, lnkTextFileFormat, btnOK, btnCancel})
        CancelButton = btnCancel
        Dim s As ManagerStringTable = ManagerApplication.Singleton.Resources.Strings
        lnkTextFileFormat.Text = s.ImportScratchListUI_lnkTextFileFormat
        btnOK.Text = s.ButtonOK
        btnCancel.Text = s.ButtonCancel
    End Sub

    ''' <summary>
    ''' Reads the file and keeps what it holds; returns the number of rows found, 0 when none.
    ''' </summary>
    Protected MustOverride Function ReadFile(ByVal filePath As String) As Integer

    ''' <summary>
    ''' Saves the rows ReadFile kept.
    ''' </summary>
    Protected MustOverride Sub SaveRead()

    Protected MustOverride Sub ShowFileFormatInfo()

    ''' <summary>
    ''' Reads the file and saves its rows without asking; returns the number saved.
    ''' </summary>
    Public Function Import(ByVal filePath As String) As Integer
        Dim count As Integer = ReadFile(filePath)
        If count > 0 Then SaveRead()
        Return count
    End Function

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        Dim res As ManagerResources = ManagerApplication.Singleton.Resources
        Dim count As Integer
        Cursor = Cursors.WaitCursor
        Try
            count = ReadFile(txtFile.Text)
        Finally
            Cursor = Cursors.Default
        End Try
        If count = 0 Then
            res.ShowMessage(res.Strings.ImportHostListUI_TextfileContainsNoUsers, res.Strings.ImportHostListUI_testNoUsersFound)
            Return
        End If
        Dim question As String = res.Strings.ApplyMacros(res.Strings.ImportScratchListUI_FileContainsNbr, count.ToString()) &
            Environment.NewLine & res.Strings.ImportHostListUI_textImportUsersConfirm
        If res.ShowQuestionYesNo(question, res.Strings.ImportHostListUI_TextConfirmImport) Then
            SaveRead()
            DialogResult = DialogResult.OK
        End If
    End Sub

    Private Sub lnkTextFileFormat_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles lnkTextFileFormat.LinkClicked
        ShowFileFormatInfo()
    End Sub

    Private Sub btnBrowseFile_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnBrowseFile.Click
        Dim s As ManagerStringTable = ManagerApplication.Singleton.Resources.Strings
        Using browse As New OpenFileDialog()
            browse.Filter = s.ImportHostListUI_TextTextFilterXLS & "(*.xls;*.xlsx)|*.xls;*.xlsx|" &
                            s.ImportHostListUI_TextTextFilter & " (*.txt;*csv)|*.txt;*.csv|" &
                            s.ImportHostListUI_TextAllFiles & " (*.*)|*.*"
            If txtFile.Text <> String.Empty AndAlso File.Exists(txtFile.Text) Then browse.FileName = txtFile.Text
            If browse.ShowDialog(Me) = DialogResult.OK Then
                txtFile.Text = browse.FileName
                btnOK.Enabled = True
            End If
        End Using
    End Sub

End Class
