Namespace Global.Alnovik.WizardUI

    ''' <summary>
    ''' A page of the setup wizard, as provider types create them.
    ''' </summary>
    Public Interface IWizardPage
        Inherits Global.Alnovik.ApplicationFramework.WizardUI.IWizardPage
    End Interface

End Namespace

''' <summary>
''' Wizard page where the user chooses what to do with the database: create a new one, connect
''' to an existing one, or connect to the demo server.
''' </summary>
Public Class SetupWizardActionPage
    Inherits UserControl
    Implements WizardUI.IWizardPage

    Public Enum Action
        CreateNew
        ConnectToExisting
        DemoConnectToServer
    End Enum

    ''' <summary>
    ''' Raised when the user moves on, so the wizard can rebuild its page list.
    ''' </summary>
    Public Event OnMoveNext()

    Friend WithEvents radCreateNew As New RadioButton()
    Friend WithEvents radConnectToExisting As New RadioButton()
    Friend WithEvents radDemoConnectToServer As New RadioButton()
    Friend lblCompanyName As New Label()
    Friend txtCompanyName As New TextBox()

    Public Sub New()
        radCreateNew.SetBounds(24, 16, 400, 24)
        radConnectToExisting.SetBounds(24, 44, 400, 24)
        radDemoConnectToServer.SetBounds(24, 72, 400, 24)
        lblCompanyName.SetBounds(44, 108, 380, 20)
        txtCompanyName.SetBounds(44, 130, 300, 22)
        Controls.AddRange(New Control() {radCreateNew, radConnectToExisting, radDemoConnectToServer, lblCompanyName, txtCompanyName})
        SelectedAction = Action.ConnectToExisting
    End Sub

    Public Property SelectedAction() As Action
        Get
            If radCreateNew.Checked Then Return Action.CreateNew
            If radDemoConnectToServer.Checked Then Return Action.DemoConnectToServer
            Return Action.ConnectToExisting
        End Get
        Set(ByVal value As Action)
            radCreateNew.Checked = (value = Action.CreateNew)
            radConnectToExisting.Checked = (value = Action.ConnectToExisting)
            radDemoConnectToServer.Checked = (value = Action.DemoConnectToServer)
        End Set
    End Property

    ''' <summary>
    ''' The company name a new database is created for.
    ''' </summary>
    Public ReadOnly Property DBCompanyName() As String
        Get
            Return txtCompanyName.Text
        End Get
    End Property

    Private Sub radCreateNew_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles radCreateNew.CheckedChanged
        txtCompanyName.Enabled = radCreateNew.Checked
        lblCompanyName.Enabled = radCreateNew.Checked
    End Sub

    Public ReadOnly Property PageControl() As Control Implements WizardUI.IWizardPage.PageControl
        Get
            Return Me
        End Get
    End Property

    Public ReadOnly Property HeaderText() As String Implements WizardUI.IWizardPage.HeaderText
        Get
            Return CommonApplication.Singleton.Resources.Strings.SetupWizardActionPage_Header
        End Get
    End Property

    Public ReadOnly Property InfoText() As String Implements WizardUI.IWizardPage.InfoText
        Get
            Return CommonApplication.Singleton.Resources.Strings.SetupWizardActionPage_Info
        End Get
    End Property

    Public Sub ActivatePage() Implements WizardUI.IWizardPage.ActivatePage
        With CommonApplication.Singleton.Resources.Strings
            radCreateNew.Text = .SetupWizardActionPage_radCreateNew
            radConnectToExisting.Text = .SetupWizardActionPage_radConnectToExisting
            radDemoConnectToServer.Text = .SetupWizardActionPage_radDemoConnectToServer
            lblCompanyName.Text = .SetupWizardActionPage_lblCompanyName
        End With
    End Sub

    Public Sub QueryMoveNext(ByRef cancel As Boolean) Implements WizardUI.IWizardPage.QueryMoveNext
        RaiseEvent OnMoveNext()
    End Sub

    Public Sub QueryMovePrevious(ByRef cancel As Boolean) Implements WizardUI.IWizardPage.QueryMovePrevious
    End Sub

End Class
