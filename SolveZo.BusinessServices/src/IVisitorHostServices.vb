' Declares the visitor-and-host listing contract. A GetListOptions object controls field
' filtering, the local list mode, the user state, images and location. GetDataTable returns a
' System.Data.DataTable, and the GetList declared for this same partial interface takes the same
' options type.
Imports System.Data.SqlClient

Imports SolveZo.BusinessObjects
Imports Alnovik.BusinessServices
Partial Public Interface IVisitorHostServices

    Function GetDataTable(ByVal session As ServiceSession, ByVal options As GetListOptions) As System.Data.DataTable

    ''' <summary>
    ''' Defaults are no field filter, the Contains operation, no image, location 0 and all user
    ''' states.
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

        Public LocalOption As LocalListOption = LocalListOption.None
        Public UserState As UserStateOption = UserStateOption.ALL
        Public WithImage As Boolean = False
        Public LocationID As Long = 0
        Public DontShowVisitor As Boolean = False

        ''' <summary>
        ''' Shared across all instances, like the other options classes' MaxItemsToReturn, so a
        ''' change affects every caller.
        ''' </summary>
        Public Shared MaxItemsToReturn As Integer = -1
    End Class

    Enum FieldFilterOperation
        Equals
        NotEquals
        Contains
    End Enum

    ''' <summary>
    ''' Numbered from None 0 to UdfList3 16, which differs from the same names in
    ''' IVisitOccasionServices. For example, HostID is 5 here and 7 there.
    ''' </summary>
    Enum FieldFilterType
        None
        visitOccassionID
        VisitorID
        VisitorName
        VisitorCompany
        HostID
        HostName
        HostDepartment
        HostLocation
        CheckInComputerName
        CheckOutComputerName
        UdfText1
        UdfText2
        UdfText3
        UdfList1
        UdfList2
        UdfList3
    End Enum

    ''' <summary>
    ''' None is 0, VisitorOnly 1, WithHost 2, PrebookedOnly 3 and LoggedInVisitorOnly 4. The later
    ''' names are aliases, for example NotMarkedAsLocal is 2 and UseAllHostsFromCache is 4.
    ''' </summary>
    Enum LocalListOption
        None
        VisitorOnly
        WithHost
        PrebookedOnly
        LoggedInVisitorOnly
        VisitorWithHost = WithHost
        PrebookedVisitor = PrebookedOnly
        LoggedInVisitor = LoggedInVisitorOnly
        ''' <summary>
        ''' Brackets are required because Default is a Visual Basic keyword. Its value is 0.
        ''' </summary>
        [Default] = None
        NotMarkedAsLocal = VisitorWithHost
        UseAllHostsFromCache = LoggedInVisitor
    End Enum

    Enum UserStateOption
        ALL
        Active
        Deactive
        Visitor
        Employee
        ''' <summary>
        ''' UserState0 is an alias with value 3, the same as Visitor.
        ''' </summary>
        UserState0 = Visitor
    End Enum
End Interface
