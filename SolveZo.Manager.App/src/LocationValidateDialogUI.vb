' Shows a settings-page dialog that fills its labels and buttons with localized text from the
' application's string table when it loads. The OK button just closes the dialog. The
' local-setting button runs the settings-panel command and then the local-settings command,
' passing this dialog to each, before closing with an OK result.
Imports SolveZo.Common
Imports Alnovik.ApplicationFramework.PageManager

Public Class LocationValidateDialogUI
    Implements ISettingPage


#Region "Private Members"

#End Region

#Region "Constructor"

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

#End Region

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.Dispose()
        Me.Close()

    End Sub

    Private Sub LocationValidateDialogUI_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Localize()
    End Sub

#Region "Private Methods"

    Private Sub Localize()
        Dim languageBundle As ManagerStringTable = Manager.App.ManagerApplication.Singleton.Resources.Strings

        Me.lblInfoText.Text = languageBundle.MainUI_msgPleaseSelectLocation
        Me.lblInfoTextHeader.Text = languageBundle.LocationPage_msgLocation

        Me.btnOK.Text = languageBundle.ButtonOK
        Me.btnOpenLocalSetting.Text = languageBundle.LocationValidateDialogUI_btnOpenLocalSetting

        languageBundle = Nothing
    End Sub

    Private Sub btnOpenLocalSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenLocalSetting.Click
        Manager.App.ManagerApplication.Singleton.Commands.ViewSettingsPanel.Execute(Me)
        Manager.App.ManagerApplication.Singleton.Commands.ViewLocalSettings.Execute(Me)
        ' Setting OK here lets a caller of ShowDialog see an OK result for this path.
        Me.DialogResult = DialogResult.OK
        Me.Close()

    End Sub

#End Region


    ''' <summary>
    ''' Starts False and changes only through the property setter below.
    ''' </summary>
    Private _isAuthorized As Boolean = False
    Public Property IsAuthorized() As Boolean Implements ISettingPage.IsAuthorized
        Get
            Return _isAuthorized
        End Get
        Set
            _isAuthorized = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns True whatever IsAuthorized holds, so the page is always reported as a security page.
    ''' </summary>
    Public Function IsSecurityPage() As Boolean Implements ISettingPage.IsSecurityPage
        Return True
    End Function
End Class
