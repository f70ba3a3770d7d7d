' A dialog form lets the user either pick an existing VisitorLanguage from a combo box or type a
' new language name, and exposes both inputs plus the header and info label text as properties for
' the caller. The combo box and text box clear each other, so only one input holds a value at a
' time.
Imports SolveZo.BusinessObjects

Public Class AddLanguageUI

#Region "Properties"

    Public Property InputText As String
        Get
            Return txtAddNewLang.Text
        End Get
        Set(value As String)
            txtAddNewLang.Text = value
        End Set
    End Property

    Public Property InputLang As VisitorLanguage
        Get
            ' Returns Nothing when no item is selected, which is the state left after the user
            ' types a name.
            Return cmbLanguage.SelectedItem
        End Get
        Set(value As VisitorLanguage)
            cmbLanguage.SelectedItem = value
        End Set
    End Property

    Public Property HeaderText As String
        Get
            Return lblInfoTextHeader.Text
        End Get
        Set(value As String)
            lblInfoTextHeader.Text = value
        End Set
    End Property

    Public Property InfoText As String
        Get
            Return lblInfoText.Text
        End Get
        Set(value As String)
            lblInfoText.Text = value
        End Set
    End Property

#End Region

#Region "Behavior Event Handlers"

    Private Sub AddLanguageUI_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        ' Assigning DialogResult to the buttons makes a click close a modal dialog and report Yes
        ' or No to the caller.
        btnAccept.DialogResult = Windows.Forms.DialogResult.Yes
        btnCancel.DialogResult = Windows.Forms.DialogResult.No
    End Sub

    Private Sub cmbLanguage_Format(sender As Object, e As ListControlConvertEventArgs) Handles cmbLanguage.Format

        ' Only string formatting requests are handled. VisitorLanguage items show
        ' LanguageDisplayName, and any other item falls back to ToString.
        If e.DesiredType Is GetType(String) Then

            Dim val As String

            If TypeOf e.ListItem Is VisitorLanguage Then
                val = CType(e.ListItem, VisitorLanguage).LanguageDisplayName
            Else
                val = e.ListItem.ToString()
            End If

            e.Value = val
        End If

    End Sub

#End Region

#Region "Events"

    Private Sub cmbLanguage_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cmbLanguage.SelectedIndexChanged
        ' The text handler sets the index to -1. Skipping that case keeps this handler from wiping
        ' the name the user just typed.
        If cmbLanguage.SelectedIndex <> -1 Then
            txtAddNewLang.Text = String.Empty
        End If
    End Sub

    Private Sub txtAddNewLang_TextChanged(sender As Object, e As System.EventArgs) Handles txtAddNewLang.TextChanged
        ' Empty text, including the clearing done on selection, leaves the chosen item in place.
        If cmbLanguage.Visible AndAlso txtAddNewLang.Text <> String.Empty Then
            cmbLanguage.SelectedIndex = -1
        End If
    End Sub

#End Region

End Class
