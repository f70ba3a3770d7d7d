' Declares a factory contract whose one function returns a list of provider types.
Imports Alnovik.WizardUI

Public Interface IProviderFactory
    Function CreateProviderTypeList() As List(Of IProviderType)
End Interface
