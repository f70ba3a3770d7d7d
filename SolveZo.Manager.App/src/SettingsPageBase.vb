' Base for settings pages: each activation loads and shows the settings, and saving runs a
' validate, update, save sequence through five overridable hooks. Saving is triggered by the Save
' and Save-and-Close buttons or by the close prompt. IsDirty is cleared after each load and each
' successful save. It decides whether closing asks the user to save first.
Imports System.Windows.Forms
Imports SolveZo.Common
Imports Alnovik.ApplicationFramework.PageManager
Imports Alnovik.ApplicationFramework
Imports SolveZo.BusinessServices.SecurityInfo
Imports SolveZo.BusinessServices
Imports SolveZo.BusinessObjects
Partial Public Class SettingsPageBase
    Inherits PageBase
    Implements ISettingPage
    Protected IsDirty As Boolean = False

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
    End Sub

    ''' <summary>
    ''' Yes saves and keeps the page open only if validation fails. No closes without saving. Cancel
    ''' keeps the page open. When the page is not dirty, cancel is left unchanged.
    ''' </summary>
    Public Overrides Sub QueryClose(ByRef cancel As Boolean)
        Dim resources As ManagerResources = ManagerApplication.Singleton.Resources
        If IsDirty Then

            Dim caption As String = ManagerApplication.Singleton.Resources.Strings.SettingsPageBase_TextSaveSettingsQuestionHeader
            Dim question As String = ManagerApplication.Singleton.Resources.Strings.SettingsPageBase_TextSaveSettingsQuestion
            Select Case resources.ShowQuestionYesNoCancel(question, caption)
                Case DialogResult.Yes
                    cancel = Not MyClass.SavePage()
                Case DialogResult.No
                    'do nothing      
                Case DialogResult.Cancel
                    cancel = True
            End Select
        End If
        resources = Nothing
    End Sub


    ''' <summary>
    ''' UpdateSettings and then SaveSettings run only after ValidateSettings passes. On failure
    ''' nothing is updated, IsDirty keeps its value, and False is returned.
    ''' </summary>
    Public Function SavePage() As Boolean
        If ValidateSettings() = True Then
            UpdateSettings()
            SaveSettings()
            IsDirty = False
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' IsDirty is reset after ShowSettings, so any change ShowSettings makes to the flag is
    ''' discarded.
    ''' </summary>
    Public Overrides Sub Activated()
        Me.PanelContainer.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        Me.PanelContainer.BringToFront()
        LoadSettings()
        ShowSettings()
        IsDirty = False
    End Sub

    ''' <summary>
    ''' By default everything is accepted; overrides return False to block saving.
    ''' </summary>
    Protected Overridable Function ValidateSettings() As Boolean
        Return True
    End Function

    Protected Overridable Sub SaveSettings()
    End Sub

    Protected Overridable Sub LoadSettings()
    End Sub

    Protected Overridable Sub ShowSettings()
    End Sub

    Protected Overridable Sub UpdateSettings()
    End Sub

    Private _isAuthorized As Boolean

    Public Property IsAuthorized() As Boolean Implements ISettingPage.IsAuthorized
        Get
            Return _isAuthorized
        End Get
        Set(ByVal value As Boolean)
            _isAuthorized = value
        End Set
    End Property

    ''' <summary>
    ''' Not overridable, so every derived page reports True.
    ''' </summary>
    Public Function IsSecurityPage() As Boolean Implements ISettingPage.IsSecurityPage
        Return True
    End Function

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        SavePage()
    End Sub

    Private Sub btnSaveAndClose_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveNClose.Click
        ' The page closes only when the save succeeded.
        If SavePage() Then ClosePage()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.ClosePage()
    End Sub
End Class
