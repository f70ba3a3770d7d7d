''' <summary>
''' The last row version synchronised for each async table, as sp_Async_GetLastSyncRowVersion
''' returns it.
''' </summary>
Public Class AsyncLastSyncRowVersion
    Public Location As Long
    Public User As Long
    Public Host As Long
    Public Visitor As Long
    Public Visitoccasion As Long
    Public CloudMessage As Long
    Public Group As Long
    Public GroupLocation As Long
    Public GroupRoleCommand As Long
    Public UserGroup As Long
    Public UserLocation As Long
    Public UserRoleCommand As Long
    Public Question As Long
    Public Survey As Long
    Public SurveyLocation As Long
    Public SurveytoQuestions As Long
    Public VisitorSurveyHistory As Long
End Class
