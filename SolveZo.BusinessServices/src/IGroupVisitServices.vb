' Declares the contract for finding a group visit by name, fetching one by ID, listing group
' visits as a list or dictionary, and saving one. FindGroup and Save take a GetSaveOptions whose
' SaveOption field defaults to SaveAll.
Imports Alnovik.BusinessServices
Imports SolveZo.BusinessObjects

Public Interface IGroupVisitServices
    Function FindGroup(ByVal tran As IServiceTransaction, ByVal groupName As String, ByVal onlyVisible As Boolean, ByVal options As GetSaveOptions) As GroupVisit
    Function GetDictionary(ByVal tran As IServiceTransaction) As GroupVisit.Dictionary
    Function [Get](ByVal tran As IServiceTransaction, ByVal groupVisitID As Long) As GroupVisit
    Function GetList(ByVal tran As IServiceTransaction) As GroupVisit.List
    Sub Save(ByVal tran As IServiceTransaction, ByVal groupVisit As GroupVisit, ByVal saveOption As GetSaveOptions)

    Class GetSaveOptions
        Public SaveOption As SaveOptions = SaveOptions.SaveAll
    End Class

    ''' <summary>
    ''' The explicit values 0 to 2 keep each member's numeric value fixed, whatever order the
    ''' members are listed in.
    ''' </summary>
    Enum SaveOptions
        SaveAll = 0
        SetMailStatus = 1
        SetSMSStatus = 2
    End Enum
End Interface
