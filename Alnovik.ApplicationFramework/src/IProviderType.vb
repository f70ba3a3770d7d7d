' Describes a provider by assembly file, class name and display text, carries a settable
' connection string, and builds a wizard page for a setup action and company name.
Imports Alnovik.WizardUI


Public Interface IProviderType
    ReadOnly Property AssemblyFileName() As String
    ReadOnly Property ClassName() As String
    ReadOnly Property DisplayName() As String
    ReadOnly Property Description() As String
    Property ConnectionString() As String
    Function CreateWizardPage(ByVal action As SetupWizardActionPage.Action, ByVal companyName As String) As IWizardPage
End Interface
