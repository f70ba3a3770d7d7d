' Shows a modal dialog for choosing who can see a user-defined field: all visitor clients, or a
' named client group that the user can add to and remove from. The web and web sign-in check boxes
' are also tracked. ShowDialog copies the caller's settings into private fields and then calls
' SynchDialog to push those fields onto the controls. Later control events write back into the
' fields and call SynchDialog again. Callers read the outcome through FieldVisibility and
' ClientList after a True result.
Imports Alnovik.ApplicationFramework
Imports SolveZo.BusinessObjects.Host
Imports SolveZo.BusinessObjects.Visitor
Imports SolveZo.BusinessObjects.UserDefinedField
Imports SolveZo.BusinessServices.Application
Imports SolveZo.Common

Public Class EditUDFVisibilityUI

#Region " Private variables "

    Private _fieldVisibility As FieldVisibility = FieldVisibility.AllVisitorClients
    ''' <summary>
    ''' The dialog's own copy of the client names, filled from the caller's list in ShowDialog and
    ''' handed back by reference through ClientList.
    ''' </summary>
    Private _clientList As New List(Of String)
    Private _visibleToWebPortal As Boolean = False
    Private _visibleToWebSignInPortal As Boolean = False

#End Region

#Region " Constructor "

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub


#End Region

#Region " Public function ShowDialog "

    ''' <summary>
    ''' Returns True only when the dialog closes with OK. The caller's list is copied, not kept, so
    ''' edits made before Cancel never reach it.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal fieldName As String, _
                                         ByVal fieldVisibilityForWeb As Boolean, _
                                         ByVal fieldVisibilityForWebSignIn As Boolean, _
                                         ByVal hideFromStart As Boolean, _
                                         ByVal fieldVisibility As FieldVisibility, _
                                         ByVal clientList As List(Of String), _
                                         ByVal owner As IWin32Window) As Boolean

        _fieldVisibility = fieldVisibility
        _clientList.Clear()
        _clientList.AddRange(clientList)
        _visibleToWebPortal = fieldVisibilityForWeb
        _visibleToWebSignInPortal = fieldVisibilityForWebSignIn
        ' Localize resets Me.Text, so it must run before the field name is added to the title.
        Localize()
        If Not fieldName = String.Empty Then Me.Text = Me.Text & " (" & fieldName & ")"
        ' Setting the check boxes raises their CheckedChanged handlers. Those handlers write the
        ' same values that were just stored in the fields.
        chkSolvezoWeb.Checked = fieldVisibilityForWeb
        chkSolvezoWebSignin.Checked = fieldVisibilityForWebSignIn
        chkHideFromStart.Checked = hideFromStart
        ' Selects the radio button, fills the client list and sets the OK button state before the
        ' form is shown.
        SynchDialog()
        Return MyBase.ShowDialog(owner) = DialogResult.OK

    End Function

#End Region

#Region " Private function Localize "

    Private Sub Localize()

        With ManagerApplication.Singleton.Resources.Strings
            Me.Text = .EditUDFVisibilityUI_Text
            Me.lblInfoTextHeader.Text = .EditUDFVisibilityUI_HeaderText
            Me.lblInfoText.Text = .EditUDFVisibilityUI_InfoText
            Me.radAllClients.Text = .EditUDFVisibilityUI_radAllClients
            Me.radSelectedClients.Text = .EditUDFVisibilityUI_radSelectedClients
            chkSolvezoWeb.Text = .EditUDFVisibilityUI_chkSolvezoWeb
            chkSolvezoWebSignin.Text = .EditUDFVisibilityUI_chkSolvezoWebSignIn
            lblNote.Text = .EditUDFVisibilityUI_lblNote
            btnAddClient.Text = .EditUDFVisibilityUI_btnAddClient
            btnCancel.Text = .ButtonCancel
            btnOK.Text = .ButtonOK
            btnRemoveClient.Text = .EditUDFVisibilityUI_btnRemoveClient
            chkHideFromStart.Text = .EditUDFVisibilityUI_chkHideFromStart
        End With

    End Sub

#End Region

#Region " Public property FieldVisibility and ClientList "

    Public ReadOnly Property FieldVisibility() As FieldVisibility
        Get
            Return _fieldVisibility
        End Get
    End Property

    Public ReadOnly Property ClientList() As List(Of String)
        Get
            Return _clientList
        End Get
    End Property

#End Region

#Region " Private functions event handlers "

    ''' <summary>
    ''' Switching radios raises this handler and the one below, once for the button being checked
    ''' and once for the one being cleared. SynchDialog sets Checked only to the state it already
    ''' has, which raises no further event, so there is no loop.
    ''' </summary>
    Private Sub radAllClients_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radAllClients.CheckedChanged
        UpdateFieldVisibilty()
        SynchDialog()
    End Sub

    Private Sub radSelectedClients_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radSelectedClients.CheckedChanged
        UpdateFieldVisibilty()
        SynchDialog()
    End Sub

    Private Sub chkSolvezoWeb_CheckedChanged(sender As Object, e As System.EventArgs) Handles chkSolvezoWeb.CheckedChanged
        _visibleToWebPortal = chkSolvezoWeb.Checked
    End Sub

    Private Sub chkSolvezoWebSignIn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSolvezoWebSignin.CheckedChanged
        _visibleToWebSignInPortal = chkSolvezoWebSignin.Checked
    End Sub

#End Region

#Region " Private functions UpdateFieldVisibilty and SynchDialog "

    ''' <summary>
    ''' Any state other than All Clients checked maps to ClientGroup.
    ''' </summary>
    Private Sub UpdateFieldVisibilty()

        'Get the field visibility
        If radAllClients.Checked Then
            _fieldVisibility = FieldVisibility.AllVisitorClients
        Else
            _fieldVisibility = FieldVisibility.ClientGroup
        End If

        _visibleToWebPortal = chkSolvezoWeb.Checked
        _visibleToWebSignInPortal = chkSolvezoWebSignin.Checked
    End Sub

    Private Sub SynchDialog()

        'Set the radio buttons from the field visibility
        Select Case _fieldVisibility
            Case FieldVisibility.AllVisitorClients
                radAllClients.Checked = True
            Case FieldVisibility.ClientGroup
                radSelectedClients.Checked = True
        End Select
        chkSolvezoWeb.Checked = _visibleToWebPortal
        chkSolvezoWebSignin.Checked = _visibleToWebSignInPortal

        'Enable / disable client groups gui
        Dim enabled As Boolean = (_fieldVisibility = FieldVisibility.ClientGroup)
        pnlSelectedClients.Enabled = enabled
        If enabled Then
            lstSelectedClients.BackColor = SystemColors.Window
        Else
            lstSelectedClients.BackColor = SystemColors.Control
        End If

        'Set the host names 
        lstSelectedClients.Items.Clear()
        lstSelectedClients.Items.AddRange(_clientList.ToArray)

        'Enable / disable the OK button
        btnOK.Enabled = _fieldVisibility = FieldVisibility.AllVisitorClients OrElse _fieldVisibility = FieldVisibility.WebSignInVisitorClients OrElse _fieldVisibility = FieldVisibility.WebVisitorClients OrElse _clientList.Count > 0

    End Sub

#End Region

#Region " Add / remove client handlers "

    Private Sub btnAddClient_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddClient.Click
        AddClient()
    End Sub
    Private Sub btnRemoveClient_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemoveClient.Click
        RemoveCurrentClient()
    End Sub

#End Region

#Region " Add / remove client "

    Private Sub AddClient()

        Dim dialog As New TaskDialogUI()
        dialog.EnableTextInput(False)
        dialog.Text = "SolveZo"
        With ManagerApplication.Singleton.Resources.Strings
            dialog.HeaderText = .EditUDFVisibilityUI_AddClientHeaderText
            dialog.InfoText = .EditUDFVisibilityUI_AddClientInfoText
        End With
        dialog.SetButtons(MessageBoxButtons.OKCancel)
        ' Cancelling the prompt leaves the list unchanged.
        If dialog.ShowDialog <> Windows.Forms.DialogResult.OK Then Return

        ' Text that is blank after trimming is rejected. The duplicate check uses the untrimmed
        ' text and is case-sensitive, so " A" and "A" are stored as two separate entries.
        If dialog.InputText.Trim <> String.Empty AndAlso Not _
            _clientList.Contains(dialog.InputText) Then
            _clientList.Add(dialog.InputText)
            SynchDialog()
        End If

    End Sub

    Private Sub RemoveCurrentClient()

        ' With nothing selected, the Remove button does nothing and no question is asked.
        If lstSelectedClients.SelectedItem Is Nothing Then Return
        With ManagerApplication.Singleton.Resources
            If Not .ShowQuestionYesNo(.Strings.EditUDFVisibilityUI_RemoveQuestion, _
                                      .Strings.EditUDFVisibilityUI_RemoveHeader) Then Return
            ' Removes the first entry equal to the selected text. AddClient never stores exact
            ' duplicates, so that is the selected client.
            _clientList.Remove(lstSelectedClients.SelectedItem.ToString)
            SynchDialog()
        End With

    End Sub

#End Region

End Class
