' Declares the contract for reading host files, one at a time or as a list, and for saving through
' a host. GetListOptions selects whether to match by host ID or by host file ID, and whether file
' data is included.
Imports Alnovik.BusinessServices
Imports SolveZo.BusinessObjects

Public Interface IHostFileServices
    Function GetByID(ByVal tran As IServiceTransaction, ByVal options As GetListOptions) As HostFile
    Function GetList(ByVal tran As IServiceTransaction, ByVal options As GetListOptions) As List(Of HostFile)
    Sub Save(ByVal tran As IServiceTransaction, ByVal host As Host)

    Class GetListOptions
        Enum GetByTypes
            None
            All
            ByHostID
            ByHostFileID
            ''' <summary>
            ''' These are aliases that take the values of ByHostID and ByHostFileID, so either name
            ''' of each pair compares equal.
            ''' </summary>
            GetByHostID = ByHostID
            GetByID = ByHostFileID
        End Enum

        Public IsWithFileData As Boolean = False
        Public GetByType As GetByTypes = GetByTypes.None
        Public HostID As Long = 0
        Public HostFileID As Long = 0
    End Class
End Interface
