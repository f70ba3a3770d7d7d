' Declares the query side of the visit occasion services together with the options and enums that
' steer it. A caller fills a GetListOptions, setting scope, date filter and field filter, then
' passes it to GetList, GetListViewStatistic or GetCount. Many enum members are aliases that share
' a value with an earlier member. The explicit numbers after a run of aliases restart numbering so
' that later members do not collide. Since aliases are equal values, code comparing or switching
' on them cannot tell the names apart.
Imports System.Data.SqlClient
Imports SolveZo.BusinessObjects
Imports Alnovik.BusinessServices

''' <summary>
''' VisitOccasionServices - services for VisitOccasion bus object
''' </summary>
Partial Public Interface IVisitOccasionServices

    ''' <summary>
    ''' Takes the UDF settings separately from the options, and the Get flags in the options choose
    ''' which related parts are loaded.
    ''' </summary>
    Function GetList(ByVal udfSets As UserDefinedFieldSettings, ByVal session As ServiceSession, ByVal options As GetListOptions) As List(Of VisitOccasion)
    Function GetListViewStatistic(ByVal session As ServiceSession, ByVal options As GetListOptions) As List(Of VisitOccasion)
    Function GetCount(ByVal session As ServiceSession, ByVal options As GetListOptions) As Long
    ''' <summary>
    ''' The SourceType selects check-in or check-out: CheckInSource is 0 and CheckOutSource is 1.
    ''' </summary>
    Function GetUniqueSourceComputerNameList(ByVal session As ServiceSession, ByVal source As SourceType) As List(Of String)
    Function GetLastByHostID(ByVal session As ServiceSession, ByVal hostID As Long, ByVal udfSets As UserDefinedFieldSettings) As VisitOccasion
    Function GetLastByVisitorID(ByVal session As ServiceSession, ByVal visitorID As Long, ByVal udfSets As UserDefinedFieldSettings) As VisitOccasion
    Function IsVisitorPinCodeNumberIsExist(ByVal session As ServiceSession, ByVal visitorPinCode As Integer) As Boolean
    Function GetPrebookedBadgeIsPrinted(ByVal session As ServiceSession, ByVal visitOccasionID As Long) As Boolean
    Sub UpdatePrebookedBadgeIsPrinted(ByVal session As ServiceSession, ByVal visitOccasionID As Long, ByVal BadgeIsPrinted As Boolean)
    Function GetBadgeID(ByVal session As ServiceSession, ByVal visitOccasionID As Long) As String

    ''' <summary>
    ''' GetListOptions - options for DAC / DAL layer GetList function
    ''' </summary>
    Class GetListOptions
        ''' <summary>
        ''' All Get flags except getValidatedPrebookOnly default to True, so a new options object
        ''' asks for every related part until the caller switches them off.
        ''' </summary>
        Public getValidatedPrebookOnly As Boolean = False
        Public GetImages As Boolean = True
        Public IsThumbnailImage As Boolean = True
        Public GetHost As Boolean = True
        Public GetVisitor As Boolean = True
        Public GetLocation As Boolean = True
        Public GetUDFValues As Boolean = True
        Public GetCloudMessageStatus As Boolean = True
        ''' <summary>
        ''' Shared, so setting it on one options object changes it for every instance and every
        ''' caller until reset.
        ''' </summary>
        Public Shared MaxItemsToReturn As Integer = -1
        Public IsUnLimitedMax As Boolean = False

        Private _dateFilter As DateFilterType = DateFilterType.None
        Public Property DateFilter() As DateFilterType
            Get
                Return _dateFilter
            End Get
            Set(ByVal Value As DateFilterType)
                _dateFilter = Value
            End Set
        End Property

        ''' <summary>
        ''' Both dates are taken from Date.Now when the options object is created, not when the
        ''' query runs, so a reused object carries stale times unless the caller sets them.
        ''' </summary>
        Public DateFilterFrom As Date = Date.Now
        Public DateFilterTo As Date = Date.Now
        Public PrebookedOlderDays As Integer = 0
        Public SendPrebookMessageDays As Integer = 0
        Public SendPrebookMessageHours As Integer = 1
        Public AccessGroupMeetingMin As Integer = 5
        Public FieldFilter As FieldFilterType = FieldFilterType.None
        Public FieldFilterOp As FieldFilterOperation = FieldFilterOperation.Contains
        Public FieldFilterValue As Object = Nothing
        ''' <summary>
        ''' Returns String.Empty when no value is set, so a value whose ToString is empty looks the
        ''' same as no value.
        ''' </summary>
        Public ReadOnly Property FieldFilterValueAsString() As String
            Get
                If FieldFilterValue Is Nothing Then
                    Return String.Empty
                Else
                    Return FieldFilterValue.ToString
                End If
            End Get
        End Property

        Public LocationID As Long = 0
        Public CreatedByID As Long = 0
        Public Scope As ScopeType = ScopeType.Normal
        Public OnHoldScope As OnHoldScopeType = OnHoldScopeType.All
        Public VisitScope As VisitScopeType = VisitScopeType.All
        Public WithVisitorHost As Boolean = False
        Public EmergencyListSelectedLocationId As String = String.Empty
        Public HostID As Long = 0
        Public VisitOccasionID As Long = 0
        Public VisitorID As Long = 0

        Public BOEmergencyAllowedLocationIds As String = String.Empty
        Public UsersSearchAllowedLocationIds As String = String.Empty

        Public ViewStatisticCalenderUnitPerHour As Boolean = False

        ''' <summary>
        ''' Values are Normal 0, OnHold 1, All 2, OnLunch 3, OnHoldToday 4, StaffAll 5 and Today 6.
        ''' Members without a number take the previous value plus one, including after an alias.
        ''' </summary>
        Enum ScopeType
            Normal
            OnHold
            All
            OnLunch
            OnHoldToday
            StaffAll
            Today
            ''' <summary>
            ''' TodayAndOnhold and TodaysPrebookings both equal 4, the same as OnHoldToday.
            ''' </summary>
            TodayAndOnhold = OnHoldToday
            ''' <summary>
            ''' The explicit 7 is needed because after TodayAndOnhold (4) the next implicit value
            ''' would be 5, which is StaffAll. LastLoggedInHost then becomes 8.
            ''' </summary>
            APrioriValid = 7
            LastLoggedInHost
            AllVisits = OnHold
            TodaysPrebookings = OnHoldToday
            ''' <summary>
            ''' After TodaysPrebookings (4) the next implicit value would be 5, so 9 is set
            ''' explicitly. HostVisits and Logged both alias 8.
            ''' </summary>
            ByVoID = 9
            HostVisits = LastLoggedInHost
            Logged = LastLoggedInHost
            NoConstraint = All
            ''' <summary>
            ''' After NoConstraint (2) an implicit value would be 3, which is OnLunch, so 10 is set
            ''' explicitly and PresentAndAfterwards becomes 11.
            ''' </summary>
            Prebooked = 10
            PresentAndAfterwards
        End Enum
        ''' <summary>
        ''' All is 0, Validated is 1 and NotValidated is 2, and each later name aliases one of these
        ''' three.
        ''' </summary>
        Enum OnHoldScopeType
            All
            Validated
            NotValidated
            UnValidated = NotValidated
            AllOnHoldVisits = All
            ValidatedPrebookingsOnly = Validated
        End Enum
        Enum VisitScopeType
            All
            Prebooked
            PreRegister
            OnlyPreBooked = Prebooked
            OnlyPreRegistered = PreRegister
            AllVisits = All
            PrebookedVisits = Prebooked
            PreRegisteredVisits = PreRegister
        End Enum


        ''' <summary>
        ''' Requires non-null settings. It picks AllNotLoggedOut (1) when ForceManualLogOut is set
        ''' and LoggedInTodayAndNotLoggedOut (6) otherwise, overwriting any DateFilter set earlier.
        ''' </summary>
        Sub SetDateFilterActiveVisits(ByVal sets As SolveZoGlobalSettings)
            If sets.ForceManualLogOut Then
                Me.DateFilter = DateFilterType.AllNotLoggedOut
            Else
                Me.DateFilter = DateFilterType.LoggedInTodayAndNotLoggedOut
            End If
        End Sub
    End Class


    ''' <summary>
    ''' Values run from None 0 to PrebookedByDelayDays 22 in order. Aliases then reuse earlier
    ''' values, and explicit numbers resume the sequence.
    ''' </summary>
    Enum DateFilterType
        None
        AllNotLoggedOut
        LoggedInToday
        LoggedInTodayAutomaticmode
        LoggedInYesterday
        LoggedInWithinDateRange
        LoggedInTodayAndNotLoggedOut
        LoggedInOlderAndNotLoggedOut
        LoggedOutOnLunch
        PrebookDate
        IsTimeReport
        AutomaticLoggedOutNextDay
        PrebookedByOlderDays
        PrebookedByPriorDays
        LoggedInStaff
        StaffLogHistory
        IsChangeLocationHistory
        PrebookDateOrder
        PrebookAccessGroup
        DeleteVirtualRemoveAccessGroupRights
        SendMessageForMobileSignOut
        SendMessageForMobileSignIn
        PrebookedByDelayDays
        CurrentVisit = AllNotLoggedOut
        CurrentVisitInToday = LoggedInTodayAndNotLoggedOut
        ''' <summary>
        ''' The explicit 23 is needed because after CurrentVisitInToday (6) the next implicit value
        ''' would be 7, which is LoggedInOlderAndNotLoggedOut. HistoricalAll becomes 24.
        ''' </summary>
        CurrentVisitInTimeRange = 23
        HistoricalAll
        Today = LoggedInToday
        Yesterday = LoggedInYesterday
        DateRange = LoggedInWithinDateRange
        NextDayNotLoggented = LoggedInOlderAndNotLoggedOut
        PrebookedDelete = PrebookedByOlderDays
        ''' <summary>
        ''' After PrebookedDelete (12) an implicit value would be 13, which is PrebookedByPriorDays,
        ''' so 25 is set explicitly. The following members run 26 through 30.
        ''' </summary>
        PrebookConfirmation = 25
        PrebookEmail
        InValidOccasions
        PrebookWebEmail
        PrebookedHistory
        DemonstratorHistoryDetele
        PastPrebooked = PrebookAccessGroup
        VirtualCardDelete = DeleteVirtualRemoveAccessGroupRights
        ''' <summary>
        ''' After VirtualCardDelete (19) an implicit value would be 20, which is
        ''' SendMessageForMobileSignOut, so 31 is set explicitly. The following members run 32
        ''' through 36, ending at MonthToDate.
        ''' </summary>
        VirtualCardSignoutMessage = 31
        VirtualCardSigninMessage
        Prebooked
        InHostRoom
        WhosInHostRoom
        MonthToDate
        ''' <summary>
        ''' From here every member is an alias. Period and LoginTime are both 5, TemporaryOutFilter
        ''' and bOnLunch are both 27, and OldVisitOccasions is 7.
        ''' </summary>
        NoDateFilter = None
        DayVisitsFilter = Today
        Period = DateRange
        LoginTime = DateRange
        TemporaryOutFilter = InValidOccasions
        bOnLunch = InValidOccasions
        OldVisitOccasions = LoggedInOlderAndNotLoggedOut
    End Enum

    ''' <summary>
    ''' Equals is 0, NotEquals is 1, Contains is 2 and StartsWith is 3.
    ''' </summary>
    Enum FieldFilterOperation
        Equals
        NotEquals
        Contains
        NotEqualTo = NotEquals
        Equal = Equals
        StartsWith = 3
        ''' <summary>
        ''' None has value 0, the same as Equals, so a test for None is also true for Equals.
        ''' </summary>
        None = Equals
    End Enum

    ''' <summary>
    ''' Values run from None 0 to VisitorCarRegistrationNo 40. These numbers differ from the same
    ''' names in the visitor and visitor-host enums, where VisitorName is 5 here but 3 in
    ''' IVisitorHostServices, so values must not be converted between the enums by number.
    ''' </summary>
    Enum FieldFilterType
        None
        AllField
        VisitOccassionID
        VisitOccassionUniqueGUID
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
        Location
        Citizenship
        HostTelephoneNumber
        HostEmail
        HostCompany
        HostCellPhoneNumber
        RFIDNumber
        HostIDNumber
        Postcode
        Address
        City
        Country
        UserId
        HostCarRegistrationNo
        VisitorDepartment
        VisitorLocation
        VisitorTelephoneNumber
        VisitorEmail
        VisitorCellPhoneNumber
        Descriptions
        VisitorIDNumber
        VisitorCarRegistrationNo
        All = AllField
        MatchCode = AllField
        ShowAll = None
        ''' <summary>
        ''' After the aliases the next implicit value would be 1, so 41 is set explicitly to
        ''' continue past VisitorCarRegistrationNo (40).
        ''' </summary>
        UserDefinedOnly = 41
        OccasionID = VisitOccassionID
        VoID = VisitOccassionID
        VisitOccasionGUID = VisitOccassionUniqueGUID
        UniqueGUID = VisitOccassionUniqueGUID
        VisitorFullName = VisitorName
        HostFullName = HostName
        HostId_IT_I = HostID
        Company_VST = VisitorCompany
        Department_HST = HostDepartment
        HostTelephone = HostTelephoneNumber
        HostCellPhone = HostCellPhoneNumber
        HostNationalID = HostIDNumber
        HostPostCode = Postcode
        HostAddress = Address
        HostCity = City
        HostCountry = Country
        SourceMachineIN = CheckInComputerName
        SourceMachineOut = CheckOutComputerName
        Udf1 = UdfText1
        Udf2 = UdfText2
        Udf3 = UdfText3
        Udf4 = UdfList1
        Udf5 = UdfList2
        Udf6 = UdfList3
        VisitorCitizenship = Citizenship
        ''' <summary>
        ''' Set to 42 for the same reason, after which RegionSearch is 43 and so on up to
        ''' VisitorNumber at 52.
        ''' </summary>
        HostUsername = 42
        RegionSearch
        VisitorCardID
        VisitorHostCellphone
        VisitorHostCustom
        VisitorHostDepartment
        VisitorHostEmail
        VisitorHostLocation
        VisitorHostNationalId
        VisitorHostTelephone
        VisitorNumber
    End Enum

    Enum SourceType
        CheckInSource
        CheckOutSource
        CheckIn = CheckInSource
        CheckOut = CheckOutSource
    End Enum


End Interface
