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
End Enum

Public Enum FormSizePercentages
    Full
    OneThird
    Half
    OneFourth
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
End Enum

Public Enum OperandType
    None
    [And]
    [OR]
End Enum

Public Enum GDPRLegalStates
    NotActivated
    Consent
    LegitimateInterests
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
End Enum

Public Enum WebCameraLocationEnum
    TopLeft = 0
    Other = 4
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
End Enum

Public Enum OptionEnum
    COLOR
    PICTURE
    PPT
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
End Enum
