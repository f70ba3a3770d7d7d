' Declares the contract for fetching cloud messages, either for the visit occasions named in a
' GetListOptions or for one visit occasion ID, with a sender string that defaults to "all".
Imports Alnovik.BusinessServices
Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessObjects.CloudMessage

Public Interface ICloudMessageServices
    Function GetHasCloudMessageList(tran As IServiceTransaction, options As GetListOptions, Optional sentFrom As String = "all") As HasCloudMessageList
    Function GetColudMessageList(tran As IServiceTransaction, visitOccasionID As Long, Optional sentFrom As String = "all") As List

    Class GetListOptions
        Public IncludedVisitOccasionIDs As String = String.Empty
    End Class
End Interface
