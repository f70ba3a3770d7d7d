''' <summary>
''' Supplies the progress page of the setup wizard, which differs from the plain pages only in
''' raising OnActivated each time ActivatePage is called, so any subscriber is told whenever the
''' page is activated. Its navigation hooks leave the cancel flag as passed in, and the header and
''' info text come from the application's string resources on each access.
''' </summary>
Public Class SetupWizardProgressPage
    Implements WizardUI.IWizardPage

#Region "Declarations"
    ''' <summary>
    ''' Raised synchronously from ActivatePage; with no handler attached, activating the page has no
    ''' effect.
    ''' </summary>
    Public Event OnActivated()

#End Region

#Region "WizardUI.IWizardPage Members"

    Public ReadOnly Property PageControl() As System.Windows.Forms.Control Implements WizardUI.IWizardPage.PageControl
        Get
            Return Me
        End Get
    End Property
    Public Sub QueryMoveNext(ByRef cancel As Boolean) Implements WizardUI.IWizardPage.QueryMoveNext

    End Sub
    Public Sub QueryMovePrevious(ByRef cancel As Boolean) Implements WizardUI.IWizardPage.QueryMovePrevious

    End Sub
    Public Sub ActivatePage() Implements WizardUI.IWizardPage.ActivatePage
        RaiseEvent OnActivated()

    End Sub

    ' ==========================  Alnovik_ApplicationFramework  ==========================
    Public ReadOnly Property HeaderText() As String Implements WizardUI.IWizardPage.HeaderText
        Get
            Return CommonApplication.Singleton.Resources.Strings.SetupWizardProgressPage_Header
        End Get
    End Property
    Public ReadOnly Property InfoText() As String Implements WizardUI.IWizardPage.InfoText
        Get
            Return CommonApplication.Singleton.Resources.Strings.SetupWizardProgressPage_Info
        End Get
    End Property

    ' ==========================  Alnovik_ApplicationFramework  ==========================

#End Region

End Class
