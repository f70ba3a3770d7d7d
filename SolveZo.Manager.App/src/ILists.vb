''' <summary>
''' Enumerations naming occasion list views, delimited or spreadsheet data formats, and a
''' current-or-selected list choice.
''' </summary>
Public Enum OccasionListViewType
    ActiveOccasion
    TodaysOccasion
    PrebookedOccasion
    EmergencyOccasion
    OnLunchOccasion
    LoggedInStaffOccasion
End Enum

Public Enum MethodType
    Automatic
    Tab
    CSVcommon
    XLS
    XLSX
    Semicolon
End Enum

Public Enum ListType
    CurrentList
    SelectedList
End Enum
