' Declares the contract for looking up, checking, saving, listing, deleting and merging hosts.
' Most lookups and lists take a GetListOptions that combines a field filter with status, image,
' search and record-limit settings. The bulk delete, activate and inactivate calls and the
' autocomplete table take a ServiceSession instead of a transaction. Separate mapped-field save
' methods exist for each import source, and each one receives that source's settings object.
Imports Alnovik.BusinessServices
Imports Alnovik.ApplicationFramework
Imports SolveZo.BusinessObjects
Imports System.Data


Public Interface IHostServices

    Function Find(ByVal tran As IServiceTransaction, ByVal hostName As String, ByVal onlyVisible As Boolean, ByVal options As IHostServices.GetListOptions) As Host
    Function [Get](ByVal tran As IServiceTransaction, ByVal hostID As Long, ByVal options As IHostServices.GetListOptions) As Host
    Function GetHostGuid(ByVal tran As IServiceTransaction, ByVal hostGuidID As Guid, ByVal options As IHostServices.GetListOptions) As Host
    Function GetByIdNumber(ByVal tran As IServiceTransaction, ByVal idNumber As String, ByVal options As IHostServices.GetListOptions) As Host
    Function GetByRFIDCode(ByVal tran As IServiceTransaction, ByVal rfidCode As String, ByVal options As IHostServices.GetListOptions) As Host
    Function CheckIDNumberIsExist(ByVal tran As IServiceTransaction, ByVal hostId As Long, ByVal idNumber As String) As Boolean
    Function CheckRFIDCodeIsExist(ByVal tran As IServiceTransaction, ByVal hostId As Long, ByVal rfidCode As String) As Boolean
    Sub Save(ByVal tran As IServiceTransaction, ByVal host As Host)
    ''' <summary>
    ''' Each of these variants takes the settings object for its own import source, except the RCO
    ''' variant, which takes only the host.
    ''' </summary>
    Sub DirectoryMappedFieldSave(ByVal tran As IServiceTransaction, ByVal host As Host, adSetting As ADSetting)
    Sub SqlImportMappedFieldSave(ByVal tran As IServiceTransaction, ByVal host As Host, sqlSetting As ImportHostSqlSetting)
    Sub RCOImportMappedFieldSave(ByVal tran As IServiceTransaction, ByVal host As Host)
    Sub WebApiImportMappedFieldSave(ByVal tran As IServiceTransaction, ByVal host As Host, webApiSetting As ImportHostWebSetting)
    Sub TextFileImportMappedFieldSave(ByVal tran As IServiceTransaction, ByVal host As Host, textFileSetting As ImportTextFileSetting)
    Sub UpdateRFIDCode(ByVal tran As IServiceTransaction, ByVal hostId As Long, ByVal rfidCode As String)
    Function GetList(ByVal tran As IServiceTransaction, ByVal options As IHostServices.GetListOptions) As Host.List
    Function GetSearchList(ByVal tran As IServiceTransaction, ByVal Options As GetListOptions) As Host.List
    Function GetSearchDoorFilterList(ByVal tran As IServiceTransaction, ByVal Options As GetListOptions, ByVal doorfilter As String) As Host.List
    Function GetDictionary(ByVal tran As IServiceTransaction, ByVal options As IHostServices.GetListOptions) As Host.Dictionary
    ''' <summary>
    ''' Unlike the Long IDs used elsewhere, the IdIn variants take hostId as a String, and all of
    ''' these calls run against a ServiceSession rather than an IServiceTransaction.
    ''' </summary>
    Sub Delete(ByVal session As ServiceSession, ByVal h As Host)
    Sub DeleteIdIn(ByVal session As ServiceSession, ByVal hostId As String)
    Sub ActivateIdIn(ByVal session As ServiceSession, ByVal hostId As String)
    Sub InactivateIdIn(ByVal session As ServiceSession, ByVal hostId As String)
    Function GetAutoCompleteDataTable(ByVal session As ServiceSession, ByVal options As IHostServices.GetListOptions) As DataTable
    Function GetWebAutoCompleteList(ByVal tran As IServiceTransaction, ByVal searchText As String, ByVal hostfilteratwebprebook As String) As Host.List
    ''' <summary>
    ''' The target host and the list of hosts to merge into it are passed separately, and all of the
    ''' work runs inside the given transaction.
    ''' </summary>
    Sub Merge(ByVal tran As IServiceTransaction, ByVal mergeIntoHost As Host, ByVal mergedHostList As Host.List)


    ''' <summary>
    ''' Default field values make a new instance mean: no field filter, HostStatus "1", no images,
    ''' not a list search, TopRecords 0, and no ID or user restriction.
    ''' </summary>
    Class GetListOptions
        ''' <summary>
        ''' This field is Shared, so one value applies to every options instance in the process, and
        ''' changing it affects every caller that reads it. It starts at -1.
        ''' </summary>
        Public Shared MaxItemsToReturn As Integer = -1

        ''' <summary>
        ''' These three fields together describe a single filter: the field to test, the comparison
        ''' from FieldFilterOperation, and a value of any type.
        ''' </summary>
        Public FieldFilter As FieldFilterType = FieldFilterType.None
        Public FieldFilterOp As FieldFilterOperation = FieldFilterOperation.Contains
        Public FieldFilterValue As Object = Nothing

        ''' <summary>
        ''' Gives the filter value as text, returning an empty string when no value is set. For
        ''' example, a boxed Long 42 yields "42".
        ''' </summary>
        Public ReadOnly Property FieldFilterValueAsString() As String
            Get
                If (FieldFilterValue Is Nothing) Then Return String.Empty
                Return FieldFilterValue.ToString
            End Get
        End Property

        ''' <summary>
        ''' The status is held as a string rather than a number or enum, so callers must pass it in
        ''' text form. It defaults to "1".
        ''' </summary>
        Public HostStatus As String = "1"
        Public WithImage As Boolean = False
        Public IsThumbnailImage As Boolean = True
        Public IsListSearch As Boolean = False
        Public TopRecords As Integer = 0
        Public IncludedIDs As String = String.Empty
        Public UserName As String = String.Empty
    End Class

    Enum FieldFilterOperation
        Equals
        NotEquals
        Contains
        ByRelative
    End Enum

    Enum FieldFilterType
        None
        ID
        FullName
        Email
        Phone
        CellPhone
        Department
        Location
        Company
        ''' <summary>
        ''' HostName and Name are aliases of FullName with the same underlying value (2, after None
        ''' = 0 and ID = 1), so a filter set through any of the three names cannot be told apart.
        ''' </summary>
        HostName = FullName
        Name = FullName
    End Enum
End Interface
