' Stand-in for the Exchange Web Services client (Microsoft.Exchange.WebServices.Data), because
' neither the library nor an Exchange server can be had here. It holds what the callers set and
' delivers a sent message or a saved appointment (sender, recipients or attendees, subject, body,
' attachments) as a mail file (.eml) into the pickup folder named by the environment setting
' ExchangeStandIn_PickupFolder. Without that setting, sending or saving reports that no Exchange
' server is reachable, which the callers turn into their mail error message.
Namespace Microsoft.Exchange.WebServices.Data

    Public Enum ExchangeVersion
        Exchange2007_SP1
        Exchange2010
        Exchange2010_SP1
        Exchange2010_SP2
        Exchange2013
        Exchange2013_SP1
        Exchange2016
    End Enum

    Public Enum ConnectingIdType
        PrincipalName
        SID
        SmtpAddress
    End Enum

    Public Enum SendInvitationsMode
        SendToNone
        SendOnlyToAll
        SendToAllAndSaveCopy
    End Enum

    Public MustInherit Class ExchangeCredentials
    End Class

    Public Class OAuthCredentials
        Inherits ExchangeCredentials
        Public ReadOnly Property Token As String
        Public Sub New(token As String)
            Me.Token = token
        End Sub
    End Class

    Public Class ImpersonatedUserId
        Public Property IdType As ConnectingIdType
        Public Property Id As String
        Public Sub New(idType As ConnectingIdType, id As String)
            Me.IdType = idType
            Me.Id = id
        End Sub
    End Class

    Public Class ExchangeService
        Public Property RequestedServerVersion As ExchangeVersion
        Public Property Url As Uri
        Public Property Credentials As ExchangeCredentials
        Public Property ImpersonatedUserId As ImpersonatedUserId
        Public Sub New(requestedServerVersion As ExchangeVersion)
            Me.RequestedServerVersion = requestedServerVersion
        End Sub

        Friend Sub Submit(item As Item, from As String, recipients As List(Of String), cc As List(Of String))
            Dim folder As String = Environment.GetEnvironmentVariable("ExchangeStandIn_PickupFolder")
            If String.IsNullOrEmpty(folder) Then
                Throw New ServiceRequestException("No Exchange server is reachable at " & If(Url Is Nothing, "(no URL)", Url.ToString()) & ".")
            End If
            Using mail As New System.Net.Mail.MailMessage(), client As New System.Net.Mail.SmtpClient()
                mail.From = New System.Net.Mail.MailAddress(from)
                recipients.ForEach(Sub(r) mail.To.Add(r))
                cc.ForEach(Sub(r) mail.CC.Add(r))
                mail.Subject = item.Subject
                mail.Body = item.Body
                ' Exchange takes a message body as HTML unless told otherwise.
                mail.IsBodyHtml = True
                For Each attachment As FileAttachment In item.Attachments
                    mail.Attachments.Add(New System.Net.Mail.Attachment(New MemoryStream(attachment.Content), attachment.Name))
                Next
                client.DeliveryMethod = System.Net.Mail.SmtpDeliveryMethod.SpecifiedPickupDirectory
                client.PickupDirectoryLocation = folder
                client.Send(mail)
            End Using
        End Sub
    End Class

    Public Class ServiceRequestException
        Inherits Exception
        Public Sub New(message As String)
            MyBase.New(message)
        End Sub
    End Class

    Public Class FileAttachment
        Public Property Name As String
        Public Property Content As Byte()
    End Class

    Public Class AttachmentCollection
        Inherits List(Of FileAttachment)
        Public Function AddFileAttachment(name As String, contentStream As Stream) As FileAttachment
            Dim buffer As New MemoryStream()
            contentStream.CopyTo(buffer)
            Dim attachment As New FileAttachment With {.Name = name, .Content = buffer.ToArray()}
            Add(attachment)
            Return attachment
        End Function
    End Class

    Public MustInherit Class Item
        Protected ReadOnly Service As ExchangeService
        Public Property Subject As String
        Public Property Body As String
        Public ReadOnly Property Attachments As New AttachmentCollection
        Protected Sub New(service As ExchangeService)
            Me.Service = service
        End Sub
    End Class

    Public Class EmailMessage
        Inherits Item
        Public Property From As String
        Public ReadOnly Property ToRecipients As New List(Of String)
        Public ReadOnly Property CcRecipients As New List(Of String)
        Public Sub New(service As ExchangeService)
            MyBase.New(service)
        End Sub
        Public Sub Send()
            Service.Submit(Me, From, ToRecipients, CcRecipients)
        End Sub
    End Class

    Public Class Appointment
        Inherits Item
        Public ReadOnly Property RequiredAttendees As New List(Of String)
        Public Property Start As Date
        Public Property [End] As Date
        Public Sub New(service As ExchangeService)
            MyBase.New(service)
        End Sub
        Public Sub Save(sendInvitationsMode As SendInvitationsMode)
            Service.Submit(Me, Service.ImpersonatedUserId.Id, RequiredAttendees, New List(Of String))
        End Sub
    End Class

End Namespace
