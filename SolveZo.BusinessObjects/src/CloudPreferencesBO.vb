' Plain data holders for the cloud SMS and sync features: message records, a company's cloud
' settings, an outgoing SMS request, the API endpoint settings, and host rows exchanged with the
' cloud. The constructors do nothing but assign starting values, and the classes declare no other
' methods. ChatSMS builds on CloudMessage, whose constructor clears the chat flag before the
' derived constructor sets it again.
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Collections.Generic

Public Class CloudMessage
    Inherits StatefulBusinessObject

    Public Sub New()
        MyBase.New()

        ' Every plain cloud message starts as a non-chat message. VB is case-insensitive, so this
        ' sets IsChatSMS, which ChatSMS later turns on.
        isChatSMS = false

    End Sub

    ''' <summary>
    ''' Shadows hides any inherited member named List, so CloudMessage.List refers to this typed
    ''' collection of CloudMessage objects.
    ''' </summary>
    Public Shadows Class List
        Inherits BusinessOBjects.StatefulBusinessOBjectList(Of CloudMessage)

#Region " Constructors "

        Public Sub New()

        End Sub

#End Region

    End Class

    ''' <summary>
    ''' A plain list of Long values with no behaviour added to the generic List.
    ''' </summary>
    Public Class HasCloudMessageList
        Inherits System.Collections.Generic.List(Of Long)

#Region " Constructors "

        Public Sub New()

        End Sub

#End Region

    End Class

    Public Property UniqueGUID As System.Guid
    ''' <summary>
    ''' Nullable and not set by the constructor, so a new message holds Nothing here until a company
    ''' is assigned.
    ''' </summary>
    Public Property CompanyID As System.Nullable(Of Long)
    Public Property VisitOccasionID As Long
    Public Property VisitOccasionUniqueGUID As System.Guid
    Public Property SentFrom As String
    Public Property VirtualID As Integer
    Public Property FromTelenorVirtualNumber As String
    Public Property ToMobileNumber As String
    Public Property ReplyMobileNumber As String
    Public Property MessageText As String
    Public Property ResponseText As String
    Public Property TimeStamp As DateTime
    Public Property SenderUserID As Long
    Public Property SenderUserUniqueGUID As System.Guid
    Public Property SendType As String
    Public Property IsChatSMS As Boolean

End Class

Public Class CloudCompanySetting
    Public Sub New()
    'Noramail SolveZoSoftware setting
        ID = 0

        CloudID = String.Empty
        CustomerID = String.Empty

        CompanyName = String.Empty
        ContactPerson = String.Empty
        ContactEmail = String.Empty

        SMSServiceOn = False
        IsPhoneField = True
        SenderName = String.Empty

        HostReplyOn = False
        VisitorReplyOn = False

        'Auto Delete Message History
        SyncSMSConversationOn = False 'Mean To SYnc SMS Conversation between HOst and Visitor
        AutoDeleteMessageHistoryOn = False
        ' The retention period is preset even while auto-delete is off, so switching
        ' AutoDeleteMessageHistoryOn to True gives six months without further setup.
        AutoDeleteMessageHistoryMonths = 6

        ' Unlike the SMS service and reply switches, these features start enabled.
        ActivateMobileAppConnection = True
        SaveEmergencyListAtCloudOn = True

        IsReserved = False

        ActiveCloudNSMS = True

        ActiveHostSMSPreFill = False
    End Sub

    Public Property ID As Long
    Public Property CloudID As String
    Public Property CustomerID As String

    Public Property CompanyName As String
    Public Property ContactPerson As String
    Public Property ContactEmail As String

    Public Property SMSServiceOn As Boolean
    Public Property IsPhoneField As Boolean
    Public Property SenderName As String

    Public Property HostReplyOn As Boolean
    Public Property VisitorReplyOn As Boolean
    Public Property SyncSMSConversationOn As Boolean
    Public Property AutoDeleteMessageHistoryOn As Boolean
    Public Property AutoDeleteMessageHistoryMonths As Integer

    Public Property ActivateMobileAppConnection As Boolean
    Public Property SaveEmergencyListAtCloudOn As Boolean

    ''' <summary>
    ''' These three are nullable and left unset by the constructor, so a new setting holds Nothing
    ''' for them, which stays distinct from False or a real time.
    ''' </summary>
    Public Property IsActive As System.Nullable(Of Boolean)
    Public Property ForceManualLogOutOn As System.Nullable(Of Boolean)

    Public Property TimeStamp As System.Nullable(Of DateTime)

    Public Property IsReserved As Boolean
    Public Property ActiveCloudNSMS As Boolean
    Public Property ActiveHostSMSPreFill As Boolean

End Class

Public Class SendSMS
    ''' <summary>
    ''' Strings start empty rather than Nothing, so callers can read or concatenate them without
    ''' null checks.
    ''' </summary>
    Public Sub New()
        CloudID = String.Empty
        MessageText = String.Empty
        ToMobileNumber = String.Empty
    End Sub

    Public Property CloudID As String
    Public Property MessageText As String
    Public Property ToMobileNumber As String

End Class

Public Class CloudAPIurlCompanyUDT

    Public Sub New()
        apiURL = "https://cloud.example"
        ' The size is kept as text rather than a number, and SyncRowVersion stays 0 until
        ' assigned.
        objSize = "100"
    End Sub

    Public Property apiURL As String
    Public Property SyncRowVersion As Long
    Public Property objSize As String

End Class

Public Class CloudHostUDT

    Public Sub New()
        ' A new host row is not marked deleted, and its SyncRowVersion starts at 0.
        IsRowDeleted = False
    End Sub

    Public Property UniqueGUID As System.Guid
    Public Property FullName As String
    Public Property Email As String
    Public Property Phone As String
    Public Property Department As String
    Public Property Location As String
    Public Property Company As String
    Public Property HostStatus As String
    Public Property Cellphone As String
    ''' <summary>
    ''' Nullable Int16, so Nothing can be told apart from 0.
    ''' </summary>
    Public Property NotSendNotification As System.Nullable(Of Int16)
    Public Property IdNumber As String
    Public Property Postcode As String
    Public Property Address As String
    Public Property City As String
    Public Property Country As String
    Public Property CarRegistrationNo As String
    Public Property RFIDCode As String
    Public Property Username As String
    Public Property IsRowDeleted As Boolean
    Public Property SyncRowVersion As Long

End Class

''' <summary>
''' A chat SMS sent from a visit's chat view: a cloud message marked as chat, with the company's
''' cloud ID that the cloud service files it under.
''' </summary>
Public Class ChatSMS
    Inherits CloudMessage

    Public Sub New()
        ' The base constructor runs first and sets IsChatSMS to False, so assigning True
        ' afterwards is what makes every ChatSMS a chat message.
        MyBase.New()
        IsChatSMS = True
    End Sub

    Public Property CloudID As String
End Class
