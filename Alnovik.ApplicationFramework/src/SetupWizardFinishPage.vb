''' <summary>
''' Supplies the last page of the setup wizard. The page object serves as its own control, and its
''' header and info text are looked up from the application's string resources. Its navigation and
''' activation hooks are empty, so the cancel flag comes back exactly as passed in and showing the
''' page changes no state.
''' </summary>
Public Class SetupWizardFinishPage
    Implements WizardUI.IWizardPage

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

    End Sub

    ' ==========================  Alnovik_ApplicationFramework  ==========================
    Public ReadOnly Property HeaderText() As String Implements WizardUI.IWizardPage.HeaderText
        Get
            ' Read from the resources on every access rather than cached, so it returns whatever
            ' the resource string holds at that moment.
            Return CommonApplication.Singleton.Resources.Strings.SetupWizardFinishPage_Header
        End Get
    End Property
    Public ReadOnly Property InfoText() As String Implements WizardUI.IWizardPage.InfoText
        Get
            Return CommonApplication.Singleton.Resources.Strings.SetupWizardFinishPage_Info
        End Get
    End Property

    ' ==========================  Alnovik_ApplicationFramework  ==========================

#End Region

End Class
