Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices
Imports SolveZo.Common

''' <summary>
''' The GDPR settings: how long visitor data is kept and when it is made anonymous, the rules shown
''' to visitors and the GDPR document of each language.
''' </summary>
Public Class GDPRSettingsUI
    Inherits SettingsPageBase

    ''' <summary>
    ''' Page provider.
    ''' </summary>
    Public Shared Provider As New GenericSingletonPageProvider(Of GDPRSettingsUI)

    Private ReadOnly hdrTop As New PageHeader With {.Dock = DockStyle.Top}
    Private ReadOnly tabMain As New TabControl With {.Dock = DockStyle.Fill}
    Private ReadOnly tabSettings As New TabPage("GDPR")
    Private ReadOnly tabRules As New TabPage("Rules")
    Private ReadOnly grdSettings As New FieldGrid With {.Dock = DockStyle.Fill}
    Private ReadOnly pnlRules As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .AutoScroll = True, .FlowDirection = FlowDirection.TopDown, .WrapContents = False}
    Private _gdprSettings As GDPRSettings

    Public Sub New()
        MyBase.New()
        tabSettings.Controls.Add(grdSettings)
        tabRules.Controls.Add(pnlRules)
        Controls.Add(tabMain)
        Controls.Add(hdrTop)
        tabMain.BringToFront()
        hdrTop.InfoImage = My.Resources.GDPRSettings_edit
    End Sub

    Protected Overrides Sub LocalizePage(ByVal strings As ManagerStringTable)
        hdrTop.InfoHeaderText = strings.GDPRSettingsUI_InfoHeaderText
    End Sub

    Protected Overrides Sub LoadSettings()
        ManagerApplication.Singleton.ReloadGDPRSettingsIfNeeded()
        _gdprSettings = ManagerApplication.Singleton.GDPRSettings
    End Sub

    Protected Overrides Sub ShowSettings()
        grdSettings.Bind(_gdprSettings)
        tabMain.TabPages.Clear()
        tabMain.TabPages.Add(tabSettings)
        tabMain.TabPages.Add(tabRules)
        pnlRules.Controls.Clear()
        For Each rule As GDPRRule In _gdprSettings.GDPRRuleList
            Dim item As New GDPRRuleItemTemplate(rule, rule.GDPRLegalState.ToString, rule.DeletePeriod.ToString)
            AddHandler item.RemoveRule, AddressOf RemoveRule
            pnlRules.Controls.Add(item)
        Next
        For Each language As VisitorLanguage In ManagerApplication.Singleton.GlobalSettings.VisitorScreenLanguage.LanguageList
            Dim id As String = language.ID
            Dim document As GDPRDocument = _gdprSettings.GDPRDocumentList.FirstOrDefault(Function(d) d.LanguageID = id)
            If document Is Nothing Then
                document = New GDPRDocument With {.LanguageID = id}
                _gdprSettings.GDPRDocumentList.Add(document)
            End If
            tabMain.TabPages.Add(New GDPRInfoControl.GDPRInfoTab(document) With {.Text = language.LanguageDisplayName})
        Next
    End Sub

    Private Sub RemoveRule(ByVal item As GDPRRuleItemTemplate)
        _gdprSettings.GDPRRuleList.Remove(item.GDPRRule)
        pnlRules.Controls.Remove(item)
        IsDirty = True
    End Sub

    Protected Overrides Function ValidateSettings() As Boolean
        Return grdSettings.Apply()
    End Function

    Protected Overrides Sub UpdateSettings()
        For Each tab As TabPage In tabMain.TabPages
            If TypeOf tab Is GDPRInfoControl.GDPRInfoTab Then DirectCast(tab, GDPRInfoControl.GDPRInfoTab).GetDGPRInfo()
        Next
    End Sub

    Protected Overrides Sub SaveSettings()
        Dim svc As New BsGDPRSettingsSave(_gdprSettings)
        svc.Execute()
    End Sub

End Class
