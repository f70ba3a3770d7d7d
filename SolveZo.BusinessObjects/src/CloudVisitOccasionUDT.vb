''' <summary>
''' Carries one visit record as plain settable properties with no logic, linking a visitor, host and
''' location by Guid alongside its times, text fields and status flags.
''' </summary>
Public Class CloudVisitOccasionUDT
    Public Property UniqueGUID As Guid
    Public Property VisitorUniqueGUID As Guid
    Public Property HostUniqueGUID As Guid
    Public Property LocationUniqueGUID As Guid
    ''' <summary>
    ''' The times are nullable, so a record can exist before each is known instead of defaulting to
    ''' DateTime.MinValue.
    ''' </summary>
    Public Property StartTime As DateTime?
    Public Property ValidToTime As DateTime?
    Public Property EndTime As DateTime?
    Public Property PreebookVisitDate As DateTime?
    Public Property SourceId As String
    Public Property OutSourceId As String
    Public Property udfText1 As String
    Public Property udfText2 As String
    Public Property udfText3 As String
    Public Property udfListValueId1 As String
    Public Property udfListValueId2 As String
    Public Property udfListValueId3 As String
    Public Property Building As String
    Public Property Room As String
    Public Property MeetingName As String
    Public Property BookedBy As String
    ''' <summary>
    ''' Flags mix nullable Short and nullable Boolean, so each caller must use the type declared for
    ''' that property.
    ''' </summary>
    Public Property IsMailSent As Short?
    Public Property DontShowAtWeb As Short?
    Public Property PrebookConfirmId As String
    Public Property IsValidated As Short?
    Public Property IsSendNotificationToHost As Short?
    Public Property VisitorFoundStatus As Boolean?
    Public Property IsBadgePrinted As Boolean?
    Public Property GroupName As String
    Public Property AccessGroupVisitorId As Integer?
    Public Property AccessGroupVisitorName As String
    Public Property IsAssignAccessGroupRightsToHost As Boolean?
    Public Property issignoutmessagesent As Short?
    Public Property StartTime2 As DateTime?
    Public Property issigninmessagesent As Short?
    ''' <summary>
    ''' Starts as 0, not Nothing, so HasValue is True on a new instance until a caller assigns
    ''' Nothing.
    ''' </summary>
    Public Property PinCode As Integer? = 0
    Public Property ConfirmPreebookMsgSendDate As DateTime?
    Public Property IsRowDeleted As Boolean = False
    Public Property SyncRowVersion As Long
    Public Property PrebookedHistory As DateTime?
End Class
