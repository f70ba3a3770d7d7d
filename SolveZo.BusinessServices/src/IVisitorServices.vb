' Declares the visitor contract. Lookups and saves run in an IServiceTransaction, while deletes,
' activation checks and anonymisation take a ServiceSession. GetListOptions controls filtering,
' image and template loading, and the result shape. GetSaveOptions carries the matching flags for
' Save.
Imports System.Data.SqlClient
Imports SolveZo.BusinessObjects
Imports Alnovik.BusinessServices
''' <summary>
''' VisitorServices - services for visitor bus object
''' </summary>
Partial Public Interface IVisitorServices

    Function Find(ByVal tran As IServiceTransaction, ByVal visitorName As String, ByVal visitorCompany As String, ByVal Options As GetListOptions) As Visitor
    ''' <summary>
    ''' Takes no ID number argument. Options is optional and defaults to Nothing, so the only
    ''' required input is the transaction.
    ''' </summary>
    Function FindByIdNumber(ByVal tran As IServiceTransaction, Optional ByVal Options As GetListOptions = Nothing) As Visitor
    Function [Get](ByVal tran As IServiceTransaction, ByVal visitorID As Long, ByVal Options As GetListOptions) As Visitor
    Sub Save(ByVal tran As IServiceTransaction, ByVal visitor As Visitor, ByVal Options As GetSaveOptions)
    Sub MakeAnonymous(ByVal session As ServiceSession, ByVal AnonymousDays As Integer)
    Function GetList(ByVal tran As IServiceTransaction, ByVal Options As GetListOptions) As Visitor.List
    Function GetDictionary(ByVal tran As IServiceTransaction, ByVal Options As GetListOptions) As Visitor.Dictionary
    Function GetSearchList(ByVal tran As IServiceTransaction, ByVal Options As GetListOptions) As Visitor.List
    Function GetCompanyList(ByVal tran As IServiceTransaction) As List(Of String)
    Function GetDepartmentList(ByVal tran As IServiceTransaction) As List(Of String)
    Function GetLocationList(ByVal tran As IServiceTransaction) As List(Of String)
    Sub Delete(ByVal session As ServiceSession, ByVal v As Visitor)
    Sub ActiveDeactive(ByVal session As ServiceSession, ByVal v As Visitor)
    Function IsVisitorActive(ByVal session As ServiceSession, ByVal visitorName As String, ByVal visitorCompany As String) As Boolean
    Function IsVisitorIDNumberIsExist(ByVal session As ServiceSession, ByVal visitorName As String, ByVal visitorCompany As String, ByVal visitorIDNumber As String) As Boolean
    ''' <summary>
    ''' Takes one visitor to merge into and a list of visitors merged into it.
    ''' </summary>
    Sub Merge(ByVal tran As IServiceTransaction, ByVal mergeIntoVisitor As Visitor, ByVal mergedVisitorList As Visitor.List)
    Sub UpdateByIDCardNumber(ByVal tran As IServiceTransaction, ByVal visitorName As String, ByVal companyName As String, ByVal idCardNumber As String)

    ''' <summary>
    ''' GetListOptions - options for DAC / DAL layer GetList function
    ''' </summary>
    Class GetListOptions
        Public FieldFilter As FieldFilterType = FieldFilterType.None
        Public FieldFilterOp As FieldFilterOperation = FieldFilterOperation.Contains
        Public FieldFilterValue As Object = Nothing
        Public ReadOnly Property FieldFilterValueAsString() As String
            Get
                If FieldFilterValue Is Nothing Then
                    Return String.Empty
                Else
                    Return FieldFilterValue.ToString
                End If
            End Get
        End Property

        Public UserState As UserStateOption = UserStateOption.ALL

        Public WithImage As Boolean = False
        Public IsThumbnailImage As Boolean = True

        Public SignatureImage As Boolean = False

        Public FingerPrintTemplate As Boolean = False
        ''' <summary>
        ''' Held as a String with default "0", unlike the Long LocationID in the other options
        ''' classes, and IncludedIDs is likewise a String.
        ''' </summary>
        Public LocationID As String = "0"
        Public ResultType As ResultTypes = ResultTypes.None
        Public IncludedIDs As String = String.Empty

        ''' <summary>
        ''' Shared, so setting it on one instance changes it for all callers.
        ''' </summary>
        Public Shared MaxItemsToReturn As Integer = -1
    End Class

    ''' <summary>
    ''' Unlike GetListOptions, it has no IsThumbnailImage flag, and all its flags default to False.
    ''' </summary>
    Class GetSaveOptions
        Public UserState As UserStateOption = UserStateOption.ALL
        Public WithImage As Boolean = False

        Public SignatureImage As Boolean = False

        Public FingerPrintTemplate As Boolean = False
    End Class

    Enum FieldFilterOperation
        Equals
        NotEquals
        Contains
    End Enum

    ''' <summary>
    ''' None is 0, ID 1 and so on to Descripion 9. Location is 8 here but 19 in the visit occasion
    ''' enum.
    ''' </summary>
    Enum FieldFilterType
        None
        ID
        FullName
        Company
        Email
        Phone
        CellPhone
        Department
        Location
        Descripion
    End Enum

    ''' <summary>
    ''' None is 0, FindByIDNumber 1, SelectQueryBySearch 2, Basic 3 and Full 4. All equals None,
    ''' GenericResults equals 2 and VisitorIdNumber equals 1.
    ''' </summary>
    Enum ResultTypes
        None
        FindByIDNumber
        SelectQueryBySearch
        Basic
        Full
        All = None
        GenericResults = SelectQueryBySearch
        VisitorIdNumber = FindByIDNumber
    End Enum

    ''' <summary>
    ''' InActive is an alias with value 2, the same as Deactive.
    ''' </summary>
    Enum UserStateOption
        ALL
        Active
        Deactive
        InActive = Deactive
    End Enum

End Interface
