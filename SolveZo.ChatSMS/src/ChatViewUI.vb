' Shows a visit occasion's chat SMS history in two tabs, one for the host and one for the visitor,
' and sends new messages to the party of the selected tab. The constructor stores the caption
' texts the caller passes in, applies them in Localize, and then fetches the cloud messages into
' both chat views. On Load, the location's messaging setting decides which phone numbers are used,
' and any tab whose party has no number is removed. The send handler reads the numbers stored on
' Load, so it depends on Load having run first.
Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices
Imports Alnovik.ApplicationFramework
Imports SolveZo.Common
Imports System.Linq
Public Class ChatViewUI
    Implements ILocalizable
    ''' <summary>
    ''' The visit occasion's ID selects the message history, and its location, host and visitor
    ''' decide which tabs are visible and who receives messages.
    ''' </summary>
    Private _vo As VisitOccasion
    ''' <summary>
    ''' Recipient numbers are filled in on Load. They stay empty when no messaging setting matches
    ''' the location, and in that case both tabs are removed as well.
    ''' </summary>
    Private _hostMobileNumber As String = String.Empty
    Private _visitorMobileNumber As String = String.Empty
    ''' <summary>
    ''' These captions come from the caller. Only the cancel button text is read from the shared
    ''' string table.
    ''' </summary>
    Private _messagesText As String = String.Empty
    Private _hostMessagesText As String = String.Empty
    Private _visitorMessagesText As String = String.Empty
    Private _sendSMSText As String = String.Empty
    Public Sub New(ByVal vo As VisitOccasion, ByVal messagesText As String, ByVal hostMessagesText As String, ByVal visitorMessagesText As String, _
                    ByVal sendSMSText As String)

        ' This call is required by the designer.
        InitializeComponent()
        _vo = vo
        _messagesText = messagesText
        _hostMessagesText = hostMessagesText
        _visitorMessagesText = visitorMessagesText
        _sendSMSText = sendSMSText
        ' Add any initialization after the InitializeComponent() call.
        Localize()
        ' The history is loaded once, during construction, before Load decides which tabs remain.
        ' A view can therefore hold messages even if its tab is removed later.
        ShowCloudMessage()
    End Sub

    Public Sub Localize() Implements ILocalizable.Localize
        Dim Strings As CommonStringTable = CommonApplication.Singleton.Resources.Strings

        Me.Text = Me._messagesText
        Me.HostMessagesTabPage.Text = _hostMessagesText
        Me.VisitorMessagesTabPage.Text = _visitorMessagesText

        Me.btnSendSMS.Text = _sendSMSText
        Me.btnCancel.Text = Strings.ButtonCancel


    End Sub

    Private Sub ShowCloudMessage()
        ' Requests the cloud message list keyed by the visit occasion's number. Result is read
        ' only after Execute has run.
        Dim bsGetCloudMessages As New SolveZo.BusinessServices.BsCloudMessageGetColudMessageList(Me._vo.ID.Number, "all")
        bsGetCloudMessages.Execute()
        Dim cloudMessageList As CloudMessage.List = bsGetCloudMessages.Result
        For Each msg As SolveZo.BusinessObjects.CloudMessage In cloudMessageList
            ' Only chat SMS records are shown. SendType picks the tab and SentFrom picks the side:
            ' for example, SendType "Visitor" with SentFrom "SolveZo" goes to the visitor view as
            ' native.
            If msg.IsChatSMS Then
                'msg.SendType = [Host, Visitor]
                Select Case msg.SendType.ToLower
                    Case "host" 'host chatview
                        ' A message appears only when its sender matches its tab's party or is
                        ' "solvezo". Any other pairing is skipped. Matching ignores case.
                        Select Case msg.SentFrom.ToLower
                            Case "solvezo"
                                Me.HostChatView.ChatMessages.Add(New TalraTixUI.ChatMessage() With {.Message = msg.MessageText, .Time = msg.TimeStamp, .IsOriginNative = True})
                            Case "host"
                                Me.HostChatView.ChatMessages.Add(New TalraTixUI.ChatMessage() With {.Message = msg.MessageText, .Time = msg.TimeStamp, .IsOriginNative = False})
                        End Select
                    Case "visitor"
                        Select Case msg.SentFrom.ToLower
                            Case "solvezo"
                                Me.VisitorChatView.ChatMessages.Add(New TalraTixUI.ChatMessage() With {.Message = msg.MessageText, .Time = msg.TimeStamp, .IsOriginNative = True})
                            Case "visitor"
                                Me.VisitorChatView.ChatMessages.Add(New TalraTixUI.ChatMessage() With {.Message = msg.MessageText, .Time = msg.TimeStamp, .IsOriginNative = False})
                        End Select
                End Select

            End If
        Next

        ' Each chat view is its own data context, so bindings inside the view resolve against the
        ' view itself.
        Me.HostChatView.DataContext = Me.HostChatView
        Me.VisitorChatView.DataContext = Me.VisitorChatView


    End Sub

    Private Sub ChatViewUI_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Takes the first non-null messaging setting for the visit's location. If there is none,
        ' both flags stay false and both tabs are removed.
        Dim smsSetting As MessagingSetting = SolveZoApplicationBase.Singleton.GlobalSettings.HostMessagingSettings.[Where](Function(l) l IsNot Nothing AndAlso l.LocationID = Me._vo.Location.ID.Number).FirstOrDefault()
        Dim canSendTohost As Boolean = False
        Dim canSendToVisitor As Boolean = False
        If smsSetting IsNot Nothing Then
            ' IsPhoneField selects the plain phone fields instead of the cell phone fields. A
            ' number made only of spaces counts as missing.
            If smsSetting.SMSMailSettings.IsPhoneField Then
                'then use host phone number
                canSendTohost = Not (Me._vo.Host.PhoneNumber.Trim() = String.Empty)
                canSendToVisitor = Not (Me._vo.Visitor.Phone.Trim() = String.Empty)
                Me._hostMobileNumber = Me._vo.Host.PhoneNumber
                Me._visitorMobileNumber = Me._vo.Visitor.Phone
            Else
                canSendTohost = Not (Me._vo.Host.CellPhone.Trim() = String.Empty)
                canSendToVisitor = Not (Me._vo.Visitor.CellPhone.Trim() = String.Empty)
                Me._hostMobileNumber = Me._vo.Host.CellPhone.Trim()
                Me._visitorMobileNumber = Me._vo.Visitor.CellPhone
            End If
        End If
        If Not canSendTohost Then
            'remove HostMessageTabPage
            Me.TabControl1.TabPages.Remove(Me.HostMessagesTabPage)
        End If

        If Not (canSendToVisitor) Then
            Me.TabControl1.TabPages.Remove(Me.VisitorMessagesTabPage)
        End If

    End Sub

    Private Sub txtSMS_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSMS.TextChanged
        ' Send is enabled only when the text contains a non-space character, so a box holding just
        ' "  " keeps it disabled.
        Me.btnSendSMS.Enabled = Me.txtSMS.Text.Trim().Length > 0
    End Sub

    Private Sub btnSendSMS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSendSMS.Click
        'Send SMS here
        Dim chatSMSObj As New SolveZo.BusinessObjects.ChatSMS()
        ' Returns before any ChatSMS field is set.
        If Me.TabControl1.SelectedTab Is Nothing Then Return
        ' Tabs are matched by Name, so this branch does not depend on the captions set in
        ' Localize.
        Select Case Me.TabControl1.SelectedTab.Name
            Case HostMessagesTabPage.Name 'Host
                chatSMSObj.SendType = "Host"
                chatSMSObj.ToMobileNumber = Me._hostMobileNumber
                ' The text is handed to the chat view before the cloud send below.
                Me.HostChatView.SendMessage(Me.txtSMS.Text, True)
            Case VisitorMessagesTabPage.Name 'Visitor
                chatSMSObj.SendType = "Visitor"
                chatSMSObj.ToMobileNumber = Me._visitorMobileNumber
                Me.VisitorChatView.SendMessage(Me.txtSMS.Text, True)
        End Select

        ' The company settings supply both the CloudID stamped on the message and the
        ' configuration of the CloudManager that sends it.
        Dim companySettings = SolveZoApplicationBase.Singleton.GlobalSettings.CloudCompanySettings
        chatSMSObj.CloudID = companySettings.CloudID
        chatSMSObj.VisitOccasionUniqueGUID = Me._vo.ID.UniqueGUID
        chatSMSObj.MessageText = Me.txtSMS.Text
        chatSMSObj.SenderUserUniqueGUID = SolveZoApplicationBase.Singleton.SelectedUser.ID.UniqueGUID
        ' "SolveZo", "Host" and "Visitor" match the lowercase cases in ShowCloudMessage, so a
        ' sent message is listed as native when the history is reloaded.
        chatSMSObj.SentFrom = "SolveZo"
        Dim cloudManager As New SolveZo.BusinessServices.CloudManager(companySettings)
        cloudManager.SendChatSMS(chatSMSObj)
        ' Clearing the box raises TextChanged, which disables the send button again until new text
        ' is typed.
        Me.txtSMS.Text = String.Empty
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Closes the form without sending anything.
        Me.Close()
    End Sub
End Class
