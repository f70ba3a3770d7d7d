' Contract for Wi-Fi scratch codes and their log. Codes are saved and updated in two variants,
' plain and DayCode, with matching lookups: GetActiveKey takes no argument while
' GetActiveKeyCodeByDay takes a date. SetCodeInformation joins a code with a VisitOccasion, and
' the two list methods take SearchOptions for reports. GetCount supports paging.
Imports Alnovik.BusinessServices

Imports SolveZo.BusinessObjects


Public Interface IWIFIScratchCodeServices

    'Insert Scratch Code
    Sub SaveCode(ByVal tran As IServiceTransaction, ByVal scratchCode As WIFIScratchCode)

    Sub SaveCodeDayCode(ByVal tran As IServiceTransaction, ByVal scratchCode As WIFIScratchCode)

    'Update Scratch Code
    Sub UpdateCode(ByVal tran As IServiceTransaction, ByVal scratchCode As WIFIScratchCode)

    Sub UpdateCodeDayCode(ByVal tran As IServiceTransaction, ByVal scratchCode As WIFIScratchCode)

    'Set Code Information
    Sub SetCodeInformation(ByVal tran As IServiceTransaction, ByVal scratchCode As WIFIScratchCode, ByVal vo As VisitOccasion)

    'Reports List
    Function GetLogList(ByVal tran As IServiceTransaction, ByVal searchOptions As SearchOptions) As WIFIScratchCodeList

    'Reports List
    Function GetCodeList(ByVal tran As IServiceTransaction, ByVal searchOptions As SearchOptions) As WIFIScratchCodeList

    'Getir
    Function GetActiveKey(ByVal tran As IServiceTransaction) As WIFIScratchCode
    'Getir
    Function GetActiveKeyCodeByDay(ByVal tran As IServiceTransaction, ByVal day As Date) As WIFIScratchCode

    'spread paging get item count
    Function GetCount(ByVal tran As IServiceTransaction) As Long

    ''' <summary>
    ''' Takes only the transaction, so which codes it acts on is not chosen by the caller;
    ''' DeleteCodeLog below works the same way.
    ''' </summary>
    Sub ServiceToInactivCodes(ByVal tran As IServiceTransaction)

    Sub DeleteCode(ByVal tran As IServiceTransaction, ByVal scratchCode As WIFIScratchCode)

    Sub DeleteCodeLog(ByVal tran As IServiceTransaction)

End Interface
