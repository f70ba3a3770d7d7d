' A dialog for editing the path, search filter and search scope of a DirectoryClass object handed
' in by the caller. The constructor copies that object's current values into the text boxes and
' scope radio buttons, and the load handler sets the localized captions. OK writes the edited
' values back onto the same object before closing, while Cancel closes without touching it, so the
' caller reads the result from its own reference after the form closes.
Imports Alnovik.ApplicationFramework
Imports Alnovik.ApplicationFramework.Exceptions
Imports SolveZo.Common.Exceptions
Imports SolveZo.Common
Imports System
Imports System.Data.SqlClient
Imports Alnovik.ApplicationFramework.ExtensionMethods
Imports SolveZo.BusinessObjects

Public Class EditLDAPUI
    Implements ILocalizable

    Dim _ldap As DirectoryClass = Nothing

#Region " Constructors "

    ''' <summary>
    ''' Create a new instance of the EditLDAPUI form
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New(ByRef ldap As DirectoryClass, ByVal aDName As String, ByVal domainName As String, ByVal directoryType As DirectoryTypes)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        _ldap = ldap

        txtADName.Text = aDName
        txtDomainName.Text = domainName

        txtLDAPSyntax.Text = _ldap.DirectoryPath

        ' An empty stored filter gets a default chosen by directory type. For a type other than
        ' the three listed, the box stays empty, and OK will then store an empty filter.
        If _ldap.DirectoryFilter = String.Empty Then

            If directoryType = DirectoryTypes.ActiveDirectory Then
                txtFilter.Text = "(&(objectClass=user)(objectCategory=person))"
            ElseIf directoryType = DirectoryTypes.NetscapeEnterprise Then
                txtFilter.Text = "(|(objectClass=inetOrgPerson)(objectClass=user))"
            ElseIf directoryType = DirectoryTypes.NovellEDirectory Then
                txtFilter.Text = "(objectClass=organizationalPerson)"
            End If

        Else
            txtFilter.Text = _ldap.DirectoryFilter
        End If

        ' Only a scope matching one of the three values checks a button. Any other scope leaves
        ' all three unchecked.
        Me.radBase.Checked = _ldap.DirectoryScope = DirectoryClass.ScopeType.Base
        Me.radOneLevel.Checked = _ldap.DirectoryScope = DirectoryClass.ScopeType.One
        Me.radSubTree.Checked = _ldap.DirectoryScope = DirectoryClass.ScopeType.Subtree

    End Sub

#End Region

#Region " Event Handlers "

    Private Sub EditADSettingUI_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Localize()

    End Sub

#End Region


#Region " ILocalizable "

    ''' <summary>
    ''' Localize the UI
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Localize() Implements ILocalizable.Localize

        Dim stbStrings As ManagerStringTable = ManagerApplication.Singleton.Resources.Strings
        Me.Text = stbStrings.EditLDAPUI_Text
        Me.lblInfoText.Text = stbStrings.EditLDAPUI_lblInfoText
        Me.lblHeaderNote.Text = stbStrings.EditLDAPUI_lblHeaderNote
        Me.lblADName.Text = stbStrings.EditADSettingUI_lblADName
        Me.lblDomainName.Text = stbStrings.EditADSettingUI_lblDomainName
        Me.lblLDAPSyntax.Text = stbStrings.EditLDAPUI_lblLDAPSyntax
        Me.lblFilter.Text = stbStrings.EditLDAPUI_lblFilter
        ' The resource text holds the placeholders "NEWLINE" and "AND". Replace is case-sensitive,
        ' so every uppercase "AND" in the text becomes "&".
        Me.lblFilterExample.Text = stbStrings.EditLDAPUI_lblFilterExample.Replace("NEWLINE", Environment.NewLine).Replace("AND", "&")

        Me.btnOk.Text = stbStrings.ButtonOK
        Me.btnCancel.Text = stbStrings.ButtonCancel
        stbStrings = Nothing

    End Sub

#End Region

    Private Sub btnOk_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOk.Click


        _ldap.DirectoryPath = txtLDAPSyntax.Text
        _ldap.DirectoryFilter = txtFilter.Text

        ' If no scope button is checked, none of these branches runs and the object keeps its
        ' previous scope.
        If radBase.Checked = True Then
            _ldap.DirectoryScope = DirectoryClass.ScopeType.Base
        End If

        If radOneLevel.Checked = True Then
            _ldap.DirectoryScope = DirectoryClass.ScopeType.One
        End If

        If radSubTree.Checked = True Then
            _ldap.DirectoryScope = DirectoryClass.ScopeType.Subtree
        End If

        Me.Close()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        ' No values are copied back, so the object keeps whatever it held before the dialog
        ' opened.
        Me.Close()
    End Sub
End Class
