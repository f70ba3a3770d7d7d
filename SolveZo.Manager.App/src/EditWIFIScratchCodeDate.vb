' Modal dialog that edits a WIFI scratch code's key and, when day codes are used, its date.
' Changes go into the caller's object only when the user confirms with OK.
Imports Alnovik.ApplicationFramework
Imports SolveZo.Common
Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices

Public Class EditWIFIScratchCodeDate
    Inherits System.Windows.Forms.Form
    Implements ILocalizable

    Private _isNew As Boolean = False

#Region "Public Methods"

    Public Function ShowDialog(ByVal owner As IWin32Window, ByVal isNew As Boolean, ByRef code As WIFIScratchCode, ByVal useDayCode As Boolean) As Boolean
        _isNew = isNew

        ' Localize reads _isNew to choose the title, so it must run after _isNew is set.
        Me.Localize()

        If useDayCode = True Then
            lblDate.Visible = True
            dtpDate.Visible = True
        Else
            lblDate.Visible = False
            dtpDate.Visible = False
        End If

        ' In edit mode the existing key and date are loaded; a new code starts from the form's
        ' defaults.
        If Not _isNew Then
            txtSrcatchCode.Text = code.Key
            If useDayCode = True Then dtpDate.Value = code.DateToUse

        End If

        ' On cancel the passed code is left untouched and False is returned.
        If MyBase.ShowDialog(owner) = Windows.Forms.DialogResult.OK Then
            code.Key = txtSrcatchCode.Text
            ' .Date drops the time of day, keeping only the calendar date.
            If useDayCode = True Then code.DateToUse = dtpDate.Value.Date

            Return True
        End If
        Return False
    End Function

#End Region

#Region "ILocalizable Members"

    Public Sub Localize() Implements ILocalizable.Localize
        With ManagerApplication.Singleton.Resources.Strings
            If _isNew Then
                Me.Text = .HostListUI_tsbNew
            Else
                Me.Text = .HostListUI_tsbEdit
            End If
            Me.lblDate.Text = .BadgePrintSettingsUI_DefaultTextDate
            Me.btnOK.Text = .ButtonOK
            Me.btnCancel.Text = .ButtonCancel
        End With
    End Sub

#End Region

#Region "Private Events"

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' With an empty key, DialogResult stays unset, so the dialog remains open.
        If String.IsNullOrEmpty(txtSrcatchCode.Text) Then Exit Sub

        DialogResult = Windows.Forms.DialogResult.OK
    End Sub

#End Region

End Class
