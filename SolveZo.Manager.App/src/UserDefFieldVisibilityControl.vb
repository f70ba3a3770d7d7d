' Edits the visibility settings of one user-defined field through pending copies. InitControl
' takes the values from the field and shows a summary. The edit button passes these copies to
' EditUDFVisibilityUI and, if the dialog is accepted, replaces them. UpdateFieldWithEditedValues
' writes the copies back to the field. InitControl must run before editing or writing back, since
' both use _field. Unlike the other settings, HideFromStart is written to the field as soon as the
' dialog is accepted.
Imports SolveZo.BusinessObjects

Public Class UserDefFieldVisibilityControl

    Private _field As UserDefinedField
    ''' <summary>
    ''' The pending values below are edited by the dialog and reach the field only in
    ''' UpdateFieldWithEditedValues.
    ''' </summary>
    Private _currentVisibility As UserDefinedField.FieldVisibility
    Private _currentClientList As List(Of String)
    Private _currentVisibilityForWeb As Boolean
    Private _currentVisibilityForWebSignIn As Boolean

    Public Sub New()
        _field = Nothing
        _currentVisibility = Nothing
        _currentVisibilityForWeb = False
        _currentVisibilityForWebSignIn = False
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Public Sub InitControl(ByVal [field] As UserDefinedField)

        _field = [field]
        _currentVisibility = [field].Visibility
        ' The list is copied so that edits do not change the field's own list before write-back.
        _currentClientList = New List(Of String)
        _currentClientList.AddRange([field].SelectedClients)
        _currentVisibilityForWeb = field.VisibleToWeb
        _currentVisibilityForWebSignIn = field.VisibleToWebSignIn
        SynchControl()
    End Sub

    Public Sub SetEnabled(ByVal value As Boolean)

        If value Then
            ' When enabled, the box gets a fixed light grey. When disabled, it gets the system
            ' control colour.
            txtVisibility.BackColor = Color.FromArgb(238, 238, 238)
        Else
            txtVisibility.BackColor = SystemColors.Control
        End If

        txtVisibility.Enabled = value
        btnEditVisibility.Enabled = value

    End Sub

    Private Sub SynchControl()
        txtVisibility.Text = GetVisibilityDisplayValue()
    End Sub

    Private Function GetVisibilityDisplayValue() As String
        ' Default shows the localized all-clients text. SelectedClients joins the names, so
        ' clients A and B give "A, B", and an empty list gives an empty string. Any other
        ' visibility value shows nothing.
        Select Case _currentVisibility

            Case UserDefinedField.FieldVisibility.Default

                Return ManagerApplication.Singleton.Resources.Strings.UserDefVisibilityControl_AllClients

            Case UserDefinedField.FieldVisibility.SelectedClients

                Dim result As String = String.Empty
                For Each client As String In _currentClientList

                    If (Not result = String.Empty) Then
                        result &= ", "
                    End If

                    result &= client
                Next
                Return result

        End Select
        Return String.Empty
    End Function

    Private Sub btnEditVisibility_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditVisibility.Click
        'Show visibility dialog
        Dim dlg As New EditUDFVisibilityUI
        ' ShowDialog returns True only when accepted. On cancel, every pending value stays
        ' unchanged.
        If dlg.ShowDialog(_field.Name, _currentVisibilityForWeb, _currentVisibilityForWebSignIn, _field.HideFromStart, _currentVisibility, _currentClientList, Me.FindForm()) Then
            _currentVisibility = dlg.FieldVisibility
            _currentClientList = dlg.ClientList
            _currentVisibilityForWeb = dlg.chkSolvezoWeb.Checked
            _currentVisibilityForWebSignIn = dlg.chkSolvezoWebSignin.Checked
            _field.HideFromStart = dlg.chkHideFromStart.Checked

            SynchControl()
        End If
    End Sub

    Public Sub UpdateFieldWithEditedValues()
        _field.Visibility = _currentVisibility
        ' The field gets its own copy, so later edits to the pending list do not reach it.
        Dim newClientList As New List(Of String)
        newClientList.AddRange(_currentClientList)
        _field.SelectedClients = newClientList
        _field.VisibleToWeb = _currentVisibilityForWeb
        _field.VisibleToWebSignIn = _currentVisibilityForWebSignIn
    End Sub

End Class
