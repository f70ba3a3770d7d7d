Public Enum SurveyActions
    ResumeOn
    Print
    Both
    None
End Enum

Public Enum FlagLocationEnum
    BottomLeft
    BottomRight
    TopLeft
    TopRight
    Other
    ' Names the callers use; most stand for the same values as those above.
    AllScreen = 5
    RectangleArea = 6
    SidePanel = 7
End Enum

Public Enum FormSizePercentages
    Full
    OneThird
    Half
    OneFourth
    ' Names the callers use; most stand for the same values as those above.
    Percentage100 = Full
    Percentage75 = 4
    Percentage50 = Half
    Percentage25 = OneFourth
End Enum

Public Enum FieldType
    None = 0
    FullName = 1
    Email = 2
    Phone = 3
    CellPhone = 4
    Department = 5
    Location = 6
    Company = 7
    IDNumber = 8
    RFIDCode = 9
    Address = 10
    PostCode = 11
    City = 12
    UserID = 13
    Country = 14
    BankDetail = 15
    TaxCode = 16
    NINO = 17
    CriminalConvictions = 18
    PreviousEmployment = 19
    Reference = 20
    Comment = 21
    ' Names the callers use; most stand for the same values as those above.
    NONE_TYPE = None
    FieldNone = None
    FULL_NAME_TYPE = FullName
    FieldFullName = FullName
    VisitorFullName = FullName
    EMAIL_TYPE = Email
    FieldEmail = Email
    PHONE_TYPE = Phone
    FieldPhone = Phone
    PhoneNumber = Phone
    CELL_PHONE_TYPE = CellPhone
    FieldCellPhone = CellPhone
    DEPARTMENT_TYPE = Department
    FieldDepartment = Department
    DepartmentName = Department
    LOCATION_TYPE = Location
    FieldLocation = Location
    LocationName = Location
    COMPANY_TYPE = Company
    FieldCompany = Company
    CompanyName = Company
    ID_NUMBER_TYPE = IDNumber
    HostIdNumber = IDNumber
    RFID_CODE_TYPE = RFIDCode
    ADDRESS_TYPE = Address
    POSTCODE_TYPE = PostCode
    CITY_TYPE = City
    USER_ID_TYPE = UserID
    Username = UserID
    COUNTRY_TYPE = Country
    BANK_DETAILS_TYPE = BankDetail
    BankDetails = BankDetail
    TAX_CODE_TYPE = TaxCode
    NINO_TYPE = NINO
    CRIMINAL_CONVICTION_TYPE = CriminalConvictions
    PREVIOUS_EMPLOYMENT_TYPE = PreviousEmployment
    REFERENCE_TYPE = Reference
    COMMENTS_TYPE = Comment
    Comments = Comment
End Enum

Friend Enum Verbs As Integer
    WILL = &HFB 'The sender wants to perform, or confirms it is performing, an option.
    WONT = &HFC 'The sender refuses to perfom and/or continue performing an option.
    [DO] = &HFD 'Request the receiver to perform an option.
    DONT = &HFE 'Demand the receiver stop performing an option.
    IAC = &HFF 'Interpret as command.
End Enum

Friend Enum Options As Integer
    SGA = 3 '< RFC 858.
    'Lots more options -- see www.iana.org/assignments/telnet-options
    'Some common ones that I can think of are:
    '0 - Binary
    '1 - Echo (a common one!)
    '24 - Terminal Type
    '31 - Window Size
    '38 - Encryption (this is a C2S telnet extension)
End Enum

Public Enum RequestCommandType
    Login = 1
    Logout = 2
    Update = 3
    ' Names the callers use; most stand for the same values as those above.
    LoginSession = Login
    ReceivedStartLoginSignal = Login
    LogoutSession = Logout
    ReceivedEndLoginSignal = Logout
    Result = Update
End Enum

Public Enum OrderTypes
    Ascending = 0
    Descending = 1
End Enum

Public Enum ConditionType
    IsNull
    IsNotNull
    IsEmpty
    IsNotEmpty
    IsEqualTo
    IsNotEqualTo
    Contain
    DoesNotContain
    StartsWith
    EndsWith
    ' Names the callers use; most stand for the same values as those above.
    Equal_Null = IsNull
    NotEqual_Null = IsNotNull
    Equal_Empty = IsEmpty
    NotEqual_Empty = IsNotEmpty
    Equal_String = IsEqualTo
    NotEqual_String = IsNotEqualTo
    Contains = Contain
    NotContains = DoesNotContain
    EndsWidth = EndsWith
    IS_EMPTY_TYPE = IsEmpty
    IS_NOT_EMPTY_TYPE = IsNotEmpty
    IS_EQUAL_TO_TYPE = IsEqualTo
    IS_NOT_EQUAL_TO_TYPE = IsNotEqualTo
    CONTAINS_TYPE = Contain
    NOT_CONTAINS_TYPE = DoesNotContain
    STARTS_WITH_TYPE = StartsWith
    ENDS_WITH_TYPE = EndsWith
End Enum

Public Enum OperandType
    None
    [And]
    [OR]
    ' Names the callers use; most stand for the same values as those above.
    First = None
    AND_TYPE = [And]
    OperandAnd = [And]
    AND_Operand = [And]
    AND_TEXT = [And]
    OR_TYPE = [OR]
    OperandOr = [OR]
    OR_Operand = [OR]
    OR_TEXT = [OR]
End Enum

Public Enum GDPRLegalStates
    NotActivated
    Consent
    LegitimateInterests
    ' Names the callers use; most stand for the same values as those above.
    Annonymize = Consent
    PersonConsentActive = Consent
    PersonConsentInactive = LegitimateInterests
    LegalInterest = LegitimateInterests
    Delete = LegitimateInterests
End Enum

''' <summary>
''' Logger definition for Deleted Periods
''' </summary>
''' <remarks></remarks>
Public Enum DeletePeriods
    Never = 0
    NoHistory = 1
    AfterVisit = 2
    WeekOne = 3
    WeekTwo = 4
    WeekThree = 5
    MonthOne = 6
    MonthThree = 7
    MonthSix = 8
    YearOne = 9
    YearTwo = 10
    NotLoggedIn = 11
    MonthTwo = 12
    MonthFour = 13
    MonthFive = 14
    ' Names the callers use; most stand for the same values as those above.
    ImmediatelyUponRequest = NotLoggedIn
End Enum

Public Enum WebCameraLocationEnum
    TopLeft = 0
    Other = 4
    ' Names the callers use; most stand for the same values as those above.
    Standard = TopLeft
End Enum

''' <summary>
''' Part of the splash screen
''' </summary>
''' <remarks></remarks>
Public Enum LogonMsgSettingAtKioskModuleEnm
    VisitorModule = 1
    CourierModule = 2
    StaffModule = 3
    QueueModule = 4
End Enum


Public Enum DirectoryTypes
    ActiveDirectory
    eDirectory
    ActiveDirectoryLDS
    TivoliDirectory
    ActiveDirectorySSL
    ' Names the callers use; most stand for the same values as those above.
    AD = ActiveDirectory
    ACTIVE_DIRECTORY = ActiveDirectory
    LDS = ActiveDirectoryLDS
    LDAP_OPENLDAP = 7
    ADSSL = ActiveDirectorySSL
    Tivoli = TivoliDirectory
    TivoliDirectoy = TivoliDirectory
    LDAP_TIVOLI = TivoliDirectory
    NOVELL_EDIRECTORY = eDirectory
    NovellEDirectory = eDirectory
    NetscapeEnterprise = 5
    None = 6
End Enum

Public Enum OptionEnum
    COLOR
    PICTURE
    PPT
    ' Names the callers use; most stand for the same values as those above.
    Gradient = COLOR
    color1 = COLOR
    Image = PICTURE
End Enum

Public Enum DataDelimiterType
    Comma
    Semicolon
    Tab
End Enum

Public Enum PrintOrientation
    Horizontal
    Vertical
End Enum

''' <summary>
''' Trigger definitions for email actions
''' </summary>
''' <remarks></remarks>
Public Enum TriggerActions
    None
    SignIn
    Prebook
    SignInOrPrebook
    PreRegister
End Enum

Public Enum ResponseTypes
    Success
    [Error]
    Exists
    ' Names the callers use; most stand for the same values as those above.
    SystemError = [Error]
    CloudIdNotAvailable = Exists
End Enum

''' <summary>
''' Values of VisitOccasion.ParkingTicketResponse after a parking request (-1: none was made).
''' </summary>
Public Enum ParkingTicketResponses
    NutRegistered = 0
    SuccesfullyRegistered = 1
End Enum
