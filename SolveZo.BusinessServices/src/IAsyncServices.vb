Imports Alnovik.BusinessServices
Imports SolveZo.BusinessObjects

Imports System.Data.SqlClient
''' <summary>
''' Every member takes the caller's IServiceTransaction as its first argument, and row versions are
''' exchanged as Long values.
''' </summary>
Public Interface IAsyncServices

    ''' <summary>
    ''' The table is chosen by name, and objSize arrives as a String rather than a number.
    ''' </summary>
    Function GetChangedDataTable(ByVal tran As IServiceTransaction, ByVal tableName As String, ByVal objSize As String) As System.Data.DataTable

    ''' <summary>
    ''' The DataTable comes before the table name here, the reverse of UpdateSyncTable's order.
    ''' </summary>
    Sub UpdateSyncRowVersion(ByVal tran As IServiceTransaction, ByVal asyncUDT As System.Data.DataTable, ByVal tableName As String)
    Sub UpdateSyncTable(ByVal tran As IServiceTransaction, ByVal tableName As String, ByVal tableAsyncUDT As System.Data.DataTable)
    Function GetLastSyncRowVersion(ByVal tran As IServiceTransaction) As AsyncLastSyncRowVersion
    Function NeedToSync(ByVal tran As IServiceTransaction) As Boolean
    Sub SyncFinish(ByVal tran As IServiceTransaction)
    ''' <summary>
    ''' This getter pairs with UpdateGlobalSettingSyncRowVersion, which stores a Long row version.
    ''' </summary>
    Function GetGlobalSettingSyncRowVersion(ByVal tran As IServiceTransaction) As Long
    Function GetAPIurlLastSyncRowVersion(ByVal tran As IServiceTransaction) As Long
    Function GetAPIurl(ByVal tran As IServiceTransaction) As String
    Sub UpdateGlobalSettingSyncRowVersion(ByVal tran As IServiceTransaction, ByVal syncRowVersion As Long)
    ''' <summary>
    ''' Besides the row version, this also takes configdata and objSize as strings.
    ''' </summary>
    Sub UpdateAPIurlLastSyncRowVersion(ByVal tran As IServiceTransaction, ByVal syncRowVersion As Long, ByVal configdata As String, ByVal objSize As String)
    ''' <summary>
    ''' The cloudConnected flag is passed in by the caller.
    ''' </summary>
    Sub CleanupTable(ByVal tran As IServiceTransaction, ByVal cloudConnected As Boolean)
    Sub ResetAsync(ByVal tran As IServiceTransaction)
End Interface
