''' <summary>
''' Holds one text message record as auto-properties: sender and recipient numbers, message and
''' reply text, timestamp and sync fields. Nullable types mark values that may be absent.
''' </summary>
Public Class CloudMessageUDT
    Property UniqueGUID As Guid
    Property VisitOccasionUniqueGUID As Guid?
    Property SentFrom As String
    Property VirtualID As Integer?
    Property FromTelenorVirtualNumber As String
    Property ToMobileNumber As String
    Property ReplyMobileNumber As String
    Property MessageText As String
    Property ResponseText As String

    Property TimeStamp As DateTime?

    Property IsRowDeleted() As Boolean = False
    Property SyncRowVersion As Long
    Property SendType As String
    Property SenderUserUniqueGUID As Guid?
    Property IsChatSMS As Boolean?
End Class
