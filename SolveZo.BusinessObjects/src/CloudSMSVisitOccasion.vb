''' <summary>
''' Carries everything about one visit occasion as plain properties: identifiers, start, valid-to
''' and end times, room and meeting details, custom text and list values, and status flags. Some
''' flags are nullable Short values, while others are nullable or plain Boolean. Visitor, Host and
''' Location start as new empty instances, so callers can set their fields at once without a null
''' check. CloudCompanySetting, SMSFromto and SMSText start as Nothing. PinCode starts at 0, not
''' Nothing, and IsBadgePrinted starts False.
''' </summary>
Public Class CloudSMSVisitOccasion
    Public Property UniqueGUID As Guid
    Public Property VisitorUniqueGUID As Guid
    Public Property HostUniqueGUID As Guid
    Public Property LocationUniqueGUID As Guid
    Public Property StartTime As Date?
    Public Property ValidToTime As Date?
    Public Property EndTime As Date?
    Public Property PreebookVisitDate As Date?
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
    Public Property IsMailSent As Short?
    Public Property DontShowAtWeb As Short?
    Public Property PrebookConfirmId As String
    Public Property IsValidated As Short?
    Public Property IsSendNotificationToHost As Short?
    Public Property VisitorFoundStatus As Boolean?
    Public Property IsBadgePrinted As Boolean = False
    Public Property GroupName As String
    Public Property AccessGroupVisitorId As Integer?
    Public Property AccessGroupVisitorName As String
    Public Property IsAssignAccessGroupRightsToHost As Boolean?
    Public Property issignoutmessagesent As Short?
    Public Property StartTime2 As Date?
    Public Property issigninmessagesent As Short?
    Public Property PinCode As Integer? = 0
    Public Property SMSText As String
    Public Property SMSFromto As VisitOccasion.SMSFromTo 
    Public Property CloudCompanySetting As CloudCompanySetting 
    Public Property Visitor As CloudVisitorUDT = new CloudVisitorUDT ()
    Public Property Host As CloudHostUDT = new CloudHostUDT()
    Public Property Location As CloudLocationUDT  = new CloudLocationUDT()
End Class
