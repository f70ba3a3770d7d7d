''' <summary>
''' The status of a survey as stored (Survey.Status); only active surveys run at the kiosk.
''' </summary>
Public Enum SurveyStatus
    Active
    Inactive
End Enum
