' Models one visit: the visitor, the host, the prebook, login, logout and valid-to times, where
' check-in and check-out were recorded, user-defined field values, and flags for badges, access
' groups, Wi-Fi, GDPR, parking and notifications. The status properties (OnHold, OnPreRrgister,
' OnLunch, IsLogedIn, IsOldVisit) look only at which of PrebookedTime, LoginTime, LogoutTime and
' ValidToTime have values. So the combination of dates a caller sets decides how a visit is
' classed. The nested SourceInfo stamps who, from which computer and when an action happened.
' UserDefinedFieldValues keeps three text slots and three list slots, matched to configured fields
' by ID. Nested enums name sources, SMS directions and checkout kinds.
Imports Alnovik.BusinessServices
Imports System.Drawing



Public Class VisitOccasion : Inherits BusinessObject

    Public HasCloudMessage As Boolean = False
    Public HasHostSentMessage As Boolean = False
    Public Visitor As New Visitor()
    Public Host As New Host()
    Public LoginTimeFirst As New NullableDate()
    Public LoginTime As New NullableDate
    Public LogoutTime As New NullableDate
    Public ImageSnapshot As Image = Nothing
    Public CheckInSource As New SourceInfo
    Public CheckOutSource As New SourceInfo
    Public UDFValues As New UserDefinedFieldValues
    Public PrebookedTime As New NullableDate
    Public SurveyFailureText As String = String.Empty
    Public SurveyResultBadgeText As String = String.Empty
    Public VisitorBadgeID As String = String.Empty
    Public VisitorRcoPinNumber As String = "0"
    Public VisitorRcoCardIdentity As Long = 0
    Public IsRcoVirtualCard As Boolean = False
    Public AccessGroupVisitorId As Integer = 0
    ''' <summary>
    ''' Together with AccessGroupVisitorId 0, this default describes a visit with no access group;
    ''' VisitorHost starts from the same pair.
    ''' </summary>
    Public AccessGroupVisitorName As String = "No Access"
    Public IsAssignAccessGroupRightsToHost As Boolean = False
    Public IsSignoutMessageSent As Boolean = False
    Public IsSigninMessageSent As Boolean = False
    Public VisitorHoursPerVisit As String = String.Empty
    ''' <summary>
    ''' Nothing on a structure gives its default value, so this starts as a zero TimeSpan, not as a
    ''' missing value.
    ''' </summary>
    Public VisitorSecPerVisit As TimeSpan = Nothing
    Public VisitorTotalHours As String = String.Empty
    Public WifiUserName As String = String.Empty
    Public WifiPassword As String = String.Empty
    Public ValidToTime As New NullableDate
    Public Building As String = String.Empty
    Public Room As String = String.Empty
    Public MeetingName As String = String.Empty
    Public BookedBy As String = String.Empty
    Public DontShowAtWeb As Boolean = False
    Public Location As New Location
    Public PrebookConfirmID As String = String.Empty
    Public IsValidated As Boolean = True
    Public GroupVisitID As Long = 0
    Public IsSendNotificationToHost As Boolean = True
    Public EXTCode As String = String.Empty
    Public StaffLogoutMessage As String = String.Empty
    Public SMSToHost As String = String.Empty
    Public EmailToHost As String = String.Empty
    Public WifiExternallyID As String = String.Empty
    Public IsBadgePrinted As Boolean = False
    Public GroupName As String = String.Empty
    Public GDPRState As Boolean = False
    Public GDPRDateTime As New NullableDate
    ''' <summary>
    ''' Nullable, so it has no value until a number of days is assigned.
    ''' </summary>
    Public GDPRDeleteDays As Long?
    Public CreatedBy As New User
    Public PinCode As Integer = 0
    ''' <summary>
    ''' -1 is the starting value; GetParkingTicketResponse treats 1 as success, -1 as no message,
    ''' and other values as failure unless the visit is on hold or pre-registered.
    ''' </summary>
    Public ParkingTicketResponse As Long = -1
    Public ConfirmPrebookMsgSendDate As New NullableDate
    Public Iscourier As Boolean = False
    Public PrebookedHistory As New NullableDate

    ''' <summary>
    ''' Default parameterized property, so a visit can be indexed as visit(successText, failText). A
    ''' response of 1 returns the success text. For example, a visit with a LoginTime, no
    ''' PrebookedTime and a response of 0 is neither on hold nor pre-registered, so it gets the
    ''' failure text. The same response on a prebooked visit gets an empty string. Because Not binds
    ''' looser than &lt;&gt;, the middle test reads as ParkingTicketResponse = 1.
    ''' </summary>
    Default Public ReadOnly Property GetParkingTicketResponse(ByVal successmessage As String, ByVal unsuccessmessage As String) As String
        Get
            If ParkingTicketResponse = 1 Then
                Return successmessage
            ElseIf OnHold OrElse OnPreRrgister OrElse Not ParkingTicketResponse <> 1 OrElse ParkingTicketResponse = -1 Then
                Return String.Empty
            Else
                Return unsuccessmessage

            End If
        End Get

    End Property


    ''' <summary>
    ''' True whenever a prebook time exists, even after login and logout, and also when no prebook,
    ''' login or logout time is set. So every visit that is OnPreRrgister is also OnHold.
    ''' </summary>
    Public ReadOnly Property OnHold() As Boolean
        Get
            Return Me.PrebookedTime.HasValue Or (Not Me.PrebookedTime.HasValue AndAlso Not Me.LoginTime.HasValue AndAlso Not Me.LogoutTime.HasValue)

        End Get
    End Property

    ''' <summary>
    ''' True only when none of the prebook, login and logout times is set.
    ''' </summary>
    Public ReadOnly Property OnPreRrgister() As Boolean
        Get
            Return Not Me.PrebookedTime.HasValue AndAlso Not Me.LoginTime.HasValue AndAlso Not Me.LogoutTime.HasValue

        End Get
    End Property

    ''' <summary>
    ''' Adds no padding: an ID number of 42 gives "VL42", unlike Visitor.VisitorIDPrefix, which
    ''' zero-pads.
    ''' </summary>
    Public ReadOnly Property GetIDPrefix As String
        Get
            Return "VL" & ID.Number.ToString
        End Get
    End Property

    ''' <summary>
    ''' Requires all three times: a visit that is logged in and out but still has a ValidToTime
    ''' counts as on lunch.
    ''' </summary>
    Public ReadOnly Property OnLunch() As Boolean
        Get
            If Me.LoginTime.HasValue AndAlso Me.LogoutTime.HasValue AndAlso Me.ValidToTime.HasValue Then
                Return True
            Else
                Return False
            End If

        End Get
    End Property

    Public Sub New()
    End Sub

    Public Overrides Function ToString() As String
        Return Visitor.FullName
    End Function

    ''' <summary>
    ''' Looks only at LogoutTime, so a visit that never logged in also counts as logged in.
    ''' </summary>
    Public Function IsLogedIn() As Boolean
        Return Not LogoutTime.HasValue
    End Function

    ''' <summary>
    ''' A visit with no login time is never old; otherwise it is old when the login falls on a day
    ''' other than today, as NullableDate.IsToday decides.
    ''' </summary>
    Public Function IsOldVisit() As Boolean
        If Me.LoginTime.IsNull Then Return False
        Return Not Me.LoginTime.IsToday
    End Function

    ''' <summary>
    ''' Checks only the three text slots; list values are ignored.
    ''' </summary>
    Public Function HasVisitorUDFTextValue() As Boolean
        If Not String.IsNullOrEmpty(UDFValues.TextValue1) Then Return True
        If Not String.IsNullOrEmpty(UDFValues.TextValue2) Then Return True
        If Not String.IsNullOrEmpty(UDFValues.TextValue3) Then Return True
        Return False
    End Function

    Public Class List : Inherits System.Collections.Generic.List(Of VisitOccasion)
    End Class

    Public Class DictionaryString : Inherits System.Collections.Generic.Dictionary(Of String, VisitOccasion)

    End Class

    ''' <summary>
    ''' Stamps where and by whom a check-in or check-out happened. UTCTimeSpan is never set by
    ''' Create and is not reset by Clear.
    ''' </summary>
    Public Class SourceInfo
        Public FullUserName As String = String.Empty
        Public ComputerName As String = String.Empty
        Public SourceID As String = String.Empty
        Public ActionTime As New NullableDate
        Public UTCTimeSpan As TimeSpan
        ''' <summary>
        ''' SourceID is stored lowercased. The machine name replaces loc when loc is empty (VB's =
        ''' also treats Nothing as empty) or when srcID equals the name of ManagerApp. That
        ''' comparison uses srcID before lowercasing, so the caller's casing matters. ActionTime
        ''' takes local time.
        ''' </summary>
        Public Sub Create(ByVal srcID As String, ByVal loc As String)
            SourceID = srcID.ToLower()
            If loc = String.Empty Or srcID = SourceType.ManagerApp.ToString Then
                ComputerName = My.Computer.Name
            Else
                ComputerName = loc
            End If
            FullUserName = My.User.Name
            ActionTime.Value = Date.Now

        End Sub

        ''' <summary>
        ''' Enum.ToString returns one name per value. An alias such as PreBooker or Kiosk is
        ''' therefore stored under whichever name .NET gives that shared value, not necessarily the
        ''' alias passed in.
        ''' </summary>
        Public Sub Create(ByVal srcType As SourceType, Optional ByVal locationName As String = "")
            Create(srcType.ToString, locationName)
        End Sub

        Public Sub Clear()
            FullUserName = String.Empty
            ComputerName = String.Empty
            SourceID = String.Empty
            ' Assigns a new NullableDate instead of clearing the old one, so anything still
            ' holding the previous instance keeps its time.
            ActionTime = New NullableDate
        End Sub

        Public Function GetUserNameOnly() As String
            Dim index As Integer = FullUserName.IndexOf("\")
            If index < 0 Then Return FullUserName
            Return FullUserName.Substring(index + 1)
        End Function
    End Class

    Public Class UserDefinedFieldValues
        Public TextValue1 As String = String.Empty
        Public TextValue2 As String = String.Empty
        Public TextValue3 As String = String.Empty
        Public ListValue1 As UserDefinedListValue = Nothing
        Public ListValue2 As UserDefinedListValue = Nothing
        Public ListValue3 As UserDefinedListValue = Nothing

        Public Function ListValue1String() As String
            Return ListValueToString(ListValue1)
        End Function

        Public Function ListValue2String() As String
            Return ListValueToString(ListValue2)
        End Function

        Public Function ListValue3String() As String
            Return ListValueToString(ListValue3)
        End Function

        ''' <summary>
        ''' Select Case True takes the first settings field whose ID equals udf.ID. An ID matching
        ''' no field changes nothing. A value that is not a UserDefinedListValue clears a list slot
        ''' to Nothing, and a Nothing value sets a text slot to an empty string.
        ''' </summary>
        Public Sub SetValue(ByVal sets As UserDefinedFieldSettings, ByVal udf As UserDefinedField, ByVal value As Object)
            Select Case True
                Case udf.ID = sets.TextField1.ID : TextValue1 = ObjectToString(value)
                Case udf.ID = sets.TextField2.ID : TextValue2 = ObjectToString(value)
                Case udf.ID = sets.TextField3.ID : TextValue3 = ObjectToString(value)
                Case udf.ID = sets.ListField1.ID : ListValue1 = ObjectToListValue(value)
                Case udf.ID = sets.ListField2.ID : ListValue2 = ObjectToListValue(value)
                Case udf.ID = sets.ListField3.ID : ListValue3 = ObjectToListValue(value)
            End Select
        End Sub

        ''' <summary>
        ''' Matches fixed codes L1 to L3 and T1 to T3 instead of the settings used by SetValue; any
        ''' other ID gives an empty string.
        ''' </summary>
        Public Function GetValueString(ByVal udf As UserDefinedField) As String
            Select Case udf.ID
                Case "L1" : Return ListValueToString(ListValue1)
                Case "L2" : Return ListValueToString(ListValue2)
                Case "L3" : Return ListValueToString(ListValue3)
                Case "T1" : Return TextValue1
                Case "T2" : Return TextValue2
                Case "T3" : Return TextValue3
                Case Else : Return String.Empty

            End Select
        End Function

        ''' <summary>
        ''' Writes one "Name: value" line per active field, text fields before list fields, each
        ''' ending in a newline. With no active fields the result is an empty string.
        ''' </summary>
        Public Function GetValueDisplayTable(ByVal sets As UserDefinedFieldSettings) As String
            Dim result As String = String.Empty
            If sets.TextField1.Active Then result &= sets.TextField1.Name & ": " & TextValue1 & Environment.NewLine
            If sets.TextField2.Active Then result &= sets.TextField2.Name & ": " & TextValue2 & Environment.NewLine
            If sets.TextField3.Active Then result &= sets.TextField3.Name & ": " & TextValue3 & Environment.NewLine
            If sets.ListField1.Active Then result &= sets.ListField1.Name & ": " & ListValueToString(ListValue1) & Environment.NewLine
            If sets.ListField2.Active Then result &= sets.ListField2.Name & ": " & ListValueToString(ListValue2) & Environment.NewLine
            If sets.ListField3.Active Then result &= sets.ListField3.Name & ": " & ListValueToString(ListValue3) & Environment.NewLine
            Return result
        End Function

        Private Function ObjectToString(ByVal obj As Object) As String
            If obj Is Nothing Then Return String.Empty
            Return obj.ToString
        End Function

        Private Function ObjectToListValue(ByVal obj As Object) As UserDefinedListValue
            If TypeOf obj Is UserDefinedListValue Then Return CType(obj, UserDefinedListValue)
            Return Nothing
        End Function

        Public Function ListValueToString(ByVal obj As UserDefinedListValue) As String
            If obj Is Nothing Then Return String.Empty
            Return obj.Value

        End Function
    End Class

    Public Enum CheckOutTypeEnum As Short
        None = 0
        ManualCheckout = 1
    End Enum

    Public Enum SMSFromTo As Integer
        HtoV 'host to visitor
        VtoH 'visitor to host
        HtoH
        None
    End Enum

    ''' <summary>
    ''' Members without an initializer number upward from 0, so TimeBooking is 12. AutoLogout and
    ''' QuickAddGroup are pinned to 13 and 14. A new implicit member placed right after TimeBooking
    ''' would therefore also get 13.
    ''' </summary>
    Public Enum SourceType As Integer
        Unknown
        ManagerApp
        VisitorApp
        ExternalSystem
        Other
        Web
        Scanner
        OutLookAddIns
        MobileApp
        BokaSystem
        BankId
        WebSignIn
        TimeBooking
        ' Names the callers use; most stand for the same values as those above.
        Unkown = Unknown
        EnterByAdmin = ManagerApp
        PreBooker = ManagerApp
        SOFTWAREAPP = ManagerApp
        Panel = ManagerApp
        SolveZo = ManagerApp
        OnHold = ManagerApp
        advance = ManagerApp
        Kiosk = VisitorApp
        VisitorApproach = VisitorApp
        RFID = Scanner
        AutoLogout = 13
        QuickAddGroup = 14
    End Enum

   
End Class
