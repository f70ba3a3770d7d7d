''' <summary>
''' Lets the user pick a provider type from a combo box and shows the chosen type's description in a
''' label. A caller fills the list through PopulateProviderTypes, may preselect an item through
''' SelectedProviderType, and learns of a confirmed choice through OnMoveNext, which QueryMoveNext
''' raises only when an item is selected. Selection changes made by the user or by code, and each
''' refill, go through SynchDescription, which keeps the label in step with the current selection.
''' </summary>
Friend Class SetupWizardProviderPage
    Implements WizardUI.IWizardPage

#Region "Declarations"
    Public Event OnMoveNext()

#End Region

#Region "Populate"
    ''' <summary>
    ''' Replaces any earlier items rather than appending. The description is resynced afterwards
    ''' because a fresh fill leaves nothing selected, so the label is emptied instead of keeping an
    ''' old description.
    ''' </summary>
    Public Sub PopulateProviderTypes(ByVal typeList As List(Of IProviderType))
        cmbProviderType.Items.Clear()

        For Each pt As IProviderType In typeList
            cmbProviderType.Items.Add(pt)
        Next

        SynchDescription()

    End Sub
#End Region

#Region "WizardUI.IWizardPage Members"

    Public ReadOnly Property PageControl() As System.Windows.Forms.Control Implements WizardUI.IWizardPage.PageControl
        Get
            Return Me
        End Get
    End Property
    ''' <summary>
    ''' With nothing selected, the caller's cancel flag is set True and no event fires. Otherwise
    ''' cancel is left as passed in and OnMoveNext is raised.
    ''' </summary>
    Public Sub QueryMoveNext(ByRef cancel As Boolean) Implements WizardUI.IWizardPage.QueryMoveNext
        If (cmbProviderType.SelectedItem Is Nothing) Then
            cancel = True
        Else
            RaiseEvent OnMoveNext()
        End If

    End Sub
    Public Sub QueryMovePrevious(ByRef cancel As Boolean) Implements WizardUI.IWizardPage.QueryMovePrevious

    End Sub

#End Region

#Region "Public Properties"
    ''' <summary>
    ''' The getter returns Nothing when no item is selected, which SynchDescription and
    ''' QueryMoveNext both treat as "no choice".
    ''' </summary>
    Public Property SelectedProviderType() As IProviderType
        Get
            Return CType(cmbProviderType.SelectedItem, IProviderType)
        End Get
        Set(ByVal value As IProviderType)
            cmbProviderType.SelectedItem = value
        End Set
    End Property
#End Region

#Region "Public Methods"
    Public Sub ActivatePage() Implements WizardUI.IWizardPage.ActivatePage

    End Sub
#End Region

#Region "Private Methods"
    Private Sub cmbProviderType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbProviderType.SelectedIndexChanged
        SynchDescription()
    End Sub

    ''' <summary>
    ''' An empty selection clears the label rather than leaving the previous description visible.
    ''' </summary>
    Private Sub SynchDescription()
        Dim pt As IProviderType = Me.SelectedProviderType
        If (pt Is Nothing) Then
            lblDescription.Text = String.Empty
        Else
            lblDescription.Text = pt.Description
        End If
    End Sub

    ' ==========================  Alnovik_ApplicationFramework  ==========================
    Public ReadOnly Property HeaderText() As String Implements WizardUI.IWizardPage.HeaderText
        Get
            Return CommonApplication.Singleton.Resources.Strings.SetupWizardProviderPage_Header
        End Get
    End Property
    Public ReadOnly Property InfoText() As String Implements WizardUI.IWizardPage.InfoText
        Get
            Return CommonApplication.Singleton.Resources.Strings.SetupWizardProviderPage_Info
        End Get
    End Property

    ' ==========================  Alnovik_ApplicationFramework  ==========================

#End Region

End Class
