''' <summary>
''' Supplies the opening page of the setup wizard. The page is its own control, and its header and
''' info text are read from the application's string resources on each access. Its navigation hooks
''' leave the cancel flag as passed in.
''' </summary>
Friend Class SetupWizardStartPage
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
    ''' <summary>
    ''' The info label is refilled from resources on every activation rather than once at
    ''' construction, so it shows the resource string current when the page is displayed.
    ''' </summary>
    Public Sub ActivatePage() Implements WizardUI.IWizardPage.ActivatePage
        With CommonApplication.Singleton.Resources.Strings
            lblInfo.Text = .SetupWizardStartPage_lblInfo
        End With
    End Sub

    ' ==========================  Alnovik_ApplicationFramework  ==========================
    Public ReadOnly Property HeaderText() As String Implements WizardUI.IWizardPage.HeaderText
        Get
            Return CommonApplication.Singleton.Resources.Strings.SetupWizardStartPage_Header
        End Get
    End Property
    Public ReadOnly Property InfoText() As String Implements WizardUI.IWizardPage.InfoText
        Get
            Return CommonApplication.Singleton.Resources.Strings.SetupWizardStartPage_Info
        End Get
    End Property

    ' ==========================  Alnovik_ApplicationFramework  ==========================

#End Region

End Class
