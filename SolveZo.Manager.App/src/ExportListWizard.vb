' Localizes the export wizard's labels, radio buttons and check boxes, and lets a host react to
' the picture-export destination through the ImagePathChanged event. Checking the destination box
' shows the directory text box and browse button. Choosing a folder writes it into that text box,
' whose TextChanged handler raises the event again, so listeners see every edit to the path.
Option Explicit On
Option Strict On

Imports SolveZo.Common
Imports Alnovik.ApplicationFramework

Partial Public Class ExportListWizard
    Implements ILocalizable

#Region " Wizard Event"
    ''' <summary>
    ''' Raised both when the destination check box toggles and when the directory text changes, so
    ''' handlers should re-read both values each time.
    ''' </summary>
    Public Event ImagePathChanged()
#End Region

#Region "Localization"

    Public Sub Localize() Implements Alnovik.ApplicationFramework.ILocalizable.Localize
        ' When no application singleton exists, the controls keep their designer text.
        If ManagerApplication.SingletonAvailable = True Then
            With ManagerApplication.Singleton.Resources.Strings
                Me.lblInfoTextHeader.Text = .ExportListWizard_lblInfoTextHeader
                Me.lblInfoText.Text = .ExportListWizard_lblInfoText
                Me.radEntireList.Text = .ExportListWizard_radEntireList
                Me.lblEntireListDec.Text = .ExportListWizard_lblEntireListDec
                Me.radSelectedRows.Text = .ExportListWizard_radSelectedRows
                Me.lblSelectedRowDec.Text = .ExportListWizard_lblSelectedRowDec
                Me.chkExportPicturesToEachRow.Text = .ExportListWizard_chkExportPicturesToEachRow
                Me.chkExportPicturesToDestination.Text = .ExportListWizard_chkExportPicturesToDestination
            End With
        End If
    End Sub
#End Region

    Private Sub chkExportPicturesToDestination_CheckedChanged(sender As Object, e As EventArgs) Handles chkExportPicturesToDestination.CheckedChanged
        txtDirectoryPath.Visible = chkExportPicturesToDestination.Checked
        btnSelectPath.Visible = chkExportPicturesToDestination.Checked

        ' Raised on unchecking as well as checking; the hidden text box keeps its contents.
        RaiseEvent ImagePathChanged()
    End Sub

    Private Sub btnSelectPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectPath.Click
        Using fldbDialog As New FolderBrowserDialog
            If fldbDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' Setting Text fires txtDirectoryPath_TextChanged, which raises ImagePathChanged;
                ' a cancelled dialog leaves the path as it was.
                txtDirectoryPath.Text = fldbDialog.SelectedPath
            End If
        End Using
    End Sub

    Private Sub txtDirectoryPath_TextChanged(sender As Object, e As EventArgs) Handles txtDirectoryPath.TextChanged
        RaiseEvent ImagePathChanged()
    End Sub


End Class
