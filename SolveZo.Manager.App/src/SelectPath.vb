' Lets the user choose an Excel file path for saving, either by typing it or through a save
' dialog. The control raises FilePathChanged on every change to the path text. Localize fills the
' info labels from the application's string resources.
Imports SolveZo.Common
Imports SolveZo.BusinessObjects
Imports Alnovik.ApplicationFramework

Public Class SelectPath
    Implements ILocalizable

    Public Event FilePathChanged()

    ' gets the new file path selected by the user
    Private Sub btnSelectFilePath_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelectFilePath.Click

        Dim fDlg As New SaveFileDialog
        fDlg.Title = "Save File Dialog"
        fDlg.Filter = "Excel 97-2003 Workbook(*.xls)|*.xls| Excel Workbook (*.xlsx)|*.xlsx"
        ' FilterIndex is 1-based, so 2 preselects the .xlsx entry.
        fDlg.FilterIndex = 2
        fDlg.RestoreDirectory = True

        If (fDlg.ShowDialog = DialogResult.OK) Then
            ' Setting Text also raises FilePathChanged through the TextChanged handler. Cancelling
            ' the dialog leaves the path as it was.
            Me.txtFilePath.Text = fDlg.FileName
        End If

    End Sub

    ' the text in the file path changed
    Private Sub txtFilePath_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFilePath.TextChanged
        RaiseEvent FilePathChanged()
    End Sub

#Region " Implementation of ILocalizable "

    Public Sub Localize() Implements ILocalizable.Localize

        ' Without an application singleton, the labels keep their designer texts.
        If ManagerApplication.SingletonAvailable Then
            With ManagerApplication.Singleton.Resources.Strings
                Me.lblInfoTextHeader.Text = .SelectPath_lblInfoTextHeader
                Me.lblInfoText.Text = .SelectPath_lblInfoText
            End With
        End If

    End Sub

#End Region

End Class
