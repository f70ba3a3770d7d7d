' Edits one SMSMailSettings object for SMS sending on a Windows Forms panel, for one of three
' messaging types: alert recipient, host or visitor. Init must run first: it stores the settings,
' the messaging type and three flags, attaches the event handlers, then LocalizePage sets the
' texts, tab pages and macro-field trees before ShowSettings copies the settings into the
' controls. GetSMSSettings runs UpdateSettings to write the controls back into the held object,
' ValidateSettings checks the SMTP fields, and SetSMSSetting copies another object's values in and
' shows them again. SynchSMSControls recomputes enabled and visible states after each relevant
' change, and _smsMessagetxtPos carries a caret position from a message box to the handlers that
' insert macro fields. The HTTP request definition lives in private fields that pass between
' ShowSettings, the request dialog and UpdateSettings.
Imports SolveZo.BusinessObjects
Imports SolveZo.Common
Imports SolveZo.BusinessServices
Imports Alnovik.ApplicationFramework

Public Class SMSMessagingControl

#Region "private member"
    ''' <summary>
    ''' The settings object given to Init. ShowSettings reads from it, UpdateSettings writes into
    ''' it, and SetSMSSetting copies values into it instead of replacing it, so GetSMSSettings
    ''' returns the object held here.
    ''' </summary>
    Private _smsMailSetting As SMSMailSettings
    ''' <summary>
    ''' Chooses which tabs and activation checkboxes LocalizePage keeps, and which setting
    ''' properties the shared text boxes map to. For example txtVisitorSignoutSMSToVisitor maps to
    ''' SMSBodyVisitorSignoutToVisitor for HostMessaging but to SMSBodyPreRegisterVisitor for
    ''' VisiorMassaging.
    ''' </summary>
    Private _messagingType As MailSMSControl.MessagingTypes
    ''' <summary>
    ''' Localized success text, set in LocalizePage; btnSMSCheckAccount_Click shows it when the test
    ''' send reports no error.
    ''' </summary>
    Private _mailAccountWork As String = String.Empty
    ''' <summary>
    ''' Localized text used as both subject and body of the test message.
    ''' </summary>
    Private _mailSentTestMailText As String = String.Empty
    ''' <summary>
    ''' Label of the root node that LocalizePage adds to each of the seven field trees.
    ''' </summary>
    Private _firstNodeText As String = String.Empty
    ''' <summary>
    ''' Caret index in a message box, recorded when a box loses focus or a tab is selected. One
    ''' value serves all seven boxes, so it holds the position from whichever box reported last; the
    ''' double-click handlers and lblUrlNote_Click insert text at this index.
    ''' </summary>
    Private _smsMessagetxtPos As Integer = 0
#End Region

#Region "HTTP member"
    ''' <summary>
    ''' These members hold the HTTP API request definition. Apart from the provider name, none of it
    ''' has a control on this panel: ShowSettings loads it, btnhttpRequestEdit_Click edits it
    ''' through a dialog, and UpdateSettings writes it back.
    ''' </summary>
    Private _httpDefaultSetting As String
    Private _httpUsername As String
    Private _httpPassword As String
    Private _httpRequest As String
    Private _httpMethod As String
    Private _httpContentType As String
    Private _httpCharset As String
    ''' <summary>
    ''' Authorization type and basic-authorization credentials of the HTTP request, handled in the
    ''' same way as the private members around them.
    ''' </summary>
    Public _httpPAuthorizationType As SMSMailSettings.HTTPAuthorizationTypes
    Public _httpBasicAuthorizationUserName As String = String.Empty
    Public _httpBasicAuthorizationPassword As String = String.Empty
    Public _httpBodyType As SMSMailSettings.HTTPBodyTypes
    ''' <summary>
    ''' Starts as an empty list; ShowSettings replaces it with the list held in the settings.
    ''' </summary>
    Private _httpParameterList As New List(Of HTTPParameter)
    Public _httpBodyRowData As String = String.Empty
    Private _httpCompanyName As String = String.Empty
#End Region

#Region "Public method"
    ''' <summary>
    ''' Domain that LocalizePage writes into the URL template kept in lblUrlNote.Tag.
    ''' </summary>
    Private _domainname As String = String.Empty
    ''' <summary>
    ''' When set, LocalizePage adds the three pre-registration tabs for VisiorMassaging.
    ''' </summary>
    Private _activatepinsecurity As Boolean = False
    ''' <summary>
    ''' When set, LocalizePage adds the courier sign-in tab for HostMessaging.
    ''' </summary>
    Private _activatecourieronly As Boolean = False

    ''' <summary>
    ''' The fields must be stored before LocalizePage and ShowSettings run, because both branch on
    ''' _messagingType and the two flags. Handlers are attached with AddHandler, so each further
    ''' call to Init attaches them again and every event would then run its handler once more.
    ''' </summary>
    Public Sub Init(ByVal smsMailSetting As SMSMailSettings, ByVal messagingType As MailSMSControl.MessagingTypes, ByVal domainname As String, ByVal activatepinsecurity As Boolean, ByVal activatecourieronly As Boolean)
        _smsMailSetting = smsMailSetting
        _messagingType = messagingType
        _domainname = domainname
        _activatepinsecurity = activatepinsecurity
        _activatecourieronly = activatecourieronly
        ' Handlers are attached before ShowSettings on purpose: the Checked values it assigns
        ' raise CheckedChanged, so SynchSMSControls and the mutual-exclusion handlers already run
        ' while the settings load.
        AddHandler rndEmailSMSAccount.CheckedChanged, AddressOf rndEmailSMSAccount_CheckedChanged
        ' The KeyPress event goes to a method named as a TextChanged handler; it filters
        ' keystrokes and lets only digits and Backspace through.
        AddHandler txtSMSPort.KeyPress, AddressOf txtSMSPort_TextChanged
        ' When the port box loses focus empty, the handler puts 25 back into it.
        AddHandler txtSMSPort.LostFocus, AddressOf lblSMSPort_LostFocus
        AddHandler chkSMSEnable.CheckedChanged, AddressOf chkSMSEnable_CheckedChanged
        AddHandler chkSMSAutentisering.CheckedChanged, AddressOf chkSMSAutentisering_CheckedChanged
        AddHandler chkSMSAnonymous.CheckedChanged, AddressOf chkSMSAnonymous_CheckedChanged
        AddHandler btnSMSCheckAccount.Click, AddressOf btnSMSCheckAccount_Click
        AddHandler lnkSMSInformation.LinkClicked, AddressOf lnkSMSInformation_LinkClicked
        AddHandler rndSMSDomainAccount.CheckedChanged, AddressOf rndDomainSMSAccount_CheckedChanged
        AddHandler cmbUserDefinedValueForSubject.SelectedIndexChanged, AddressOf cmbUserDefinedValueForSubject_SelectedIndexChanged
        AddHandler chkUserDefinedAsSubject.CheckedChanged, AddressOf chkUserDefinedAsSubject_CheckedChanged
        'double click event handler for fields tree
        AddHandler fieldsConfirmSMS.DoubleClick, AddressOf fieldsConfirmSMS_DoubleClick
        AddHandler fieldsReminderVisitorSMS.DoubleClick, AddressOf fieldsReminderVisitorSMS_DoubleClick
        AddHandler fieldsConfirmHostSMS.DoubleClick, AddressOf fieldsConfirmHostSMS_DoubleClick
        AddHandler fieldsReminderHostSMS.DoubleClick, AddressOf fieldsReminderHostSMS_DoubleClick
        AddHandler fieldsVisitorSignoutSMSToVisitor.DoubleClick, AddressOf fieldsVisitorSignoutSMSVisitor_DoubleClick
        AddHandler fieldsVisitorSignoutSMSToHost.DoubleClick, AddressOf fieldsVisitorSignoutSMSHost_DoubleClick
        AddHandler fieldsPreRegisterCancelSMSToVisitor.DoubleClick, AddressOf fieldsPreRegisterCancelSMSToVisitor_DoubleClick
        'Capture the text box position
        AddHandler txtConfirmSMS.Leave, AddressOf txtConfirmSMS_Leave
        AddHandler txtReminderVisitorSMS.Leave, AddressOf txtReminderVisitorSMS_Leave
        AddHandler txtConfirmHostSMS.Leave, AddressOf txtConfirmHostSMS_Leave
        AddHandler txtReminderHostSMS.Leave, AddressOf txtReminderHostSMS_Leave
        AddHandler txtVisitorSignoutSMSToVisitor.Leave, AddressOf txtVisitorSignoutSMSVisitor_Leave
        AddHandler txtVisitorSignoutSMSToHost.Leave, AddressOf txtVisitorSignoutSMSHost_Leave
        AddHandler txtPreRegisterCancelVisitormessagebody.Leave, AddressOf txtPreRegisterCancelVisitormessagebody_Leave

        'for http
        AddHandler rndSendSMSWithHTTPAPI.CheckedChanged, AddressOf rbSendSMSWithHTTPAPI_CheckedChanged
        AddHandler rndSendSMSWithSMSTeknik.CheckedChanged, AddressOf rndsmsteknik_CheckedChanged
        AddHandler btnhttpRequestEdit.Click, AddressOf btnhttpRequestEdit_Click
        'add checkbox click event
        AddHandler chkActivateVisitorSignoutSMSToVisitor.CheckedChanged, AddressOf chkActivateVisitorSignoutSMSToVisitor_CheckedChanged
        AddHandler chkActivatePreRegisterCancelVisitor.CheckedChanged, AddressOf chkActivatePreRegisterCancelVisitor_CheckedChanged
        ' LocalizePage builds the field trees and tab pages that ShowSettings later sorts, expands
        ' and fills, so it must run first.
        LocalizePage()
        ShowSettings()
    End Sub

    ''' <summary>
    ''' Writes the current control values into the held object before returning it, so unsaved edits
    ''' are included. Nothing is validated here; callers run ValidateSettings separately.
    ''' </summary>
    Public Function GetSMSSettings() As SMSMailSettings
        UpdateSettings()
        Return _smsMailSetting
    End Function

    ''' <summary>
    ''' Copies each listed property from the given object into the held one, keeping any property
    ''' not listed, and then shows them again. ShowSettings overwrites a message box only when the
    ''' stored body is non-empty, so an empty body here leaves the box showing its earlier text.
    ''' </summary>
    Public Sub SetSMSSetting(ByVal smsMailSetting As SMSMailSettings)
        _smsMailSetting.SendSMSToHost = smsMailSetting.SendSMSToHost
        _smsMailSetting.SmtpMailServer = smsMailSetting.SmtpMailServer
        _smsMailSetting.MessageBody = smsMailSetting.MessageBody
        _smsMailSetting.SMSBodyRem = smsMailSetting.SMSBodyRem
        _smsMailSetting.SMSBodyReminderHost = smsMailSetting.SMSBodyReminderHost
        _smsMailSetting.SMSBodyVisitorSignoutToVisitor = smsMailSetting.SMSBodyVisitorSignoutToVisitor
        _smsMailSetting.SMSBodyVisitorSignout = smsMailSetting.SMSBodyVisitorSignout
        _smsMailSetting.SMSBodyCourierSigninHost = smsMailSetting.SMSBodyCourierSigninHost
        'Below commonsettings are overriting thats why we need to aplly the same settings again
        _smsMailSetting.ActivatePreRegisterCancelVisitorSMS = smsMailSetting.ActivatePreRegisterCancelVisitorSMS
        _smsMailSetting.ActivatePreRegisterHostSMS = smsMailSetting.ActivatePreRegisterHostSMS
        _smsMailSetting.ActivatePreRegisterVisitorSMS = smsMailSetting.ActivatePreRegisterVisitorSMS
        _smsMailSetting.ActivateCourierSigninHostSMS = smsMailSetting.ActivateCourierSigninHostSMS
        ' Every messaging type takes both confirm bodies: ShowSettings shows them over the one in
        ' MessageBody, so an old one left here would replace the new text.
        _smsMailSetting.SMSBodyToVisitor = smsMailSetting.SMSBodyToVisitor
        _smsMailSetting.SMSBodyConfirmHost = smsMailSetting.SMSBodyConfirmHost
        _smsMailSetting.SMSBodyPreRegisterCancelVisitor = smsMailSetting.SMSBodyPreRegisterCancelVisitor
        _smsMailSetting.SMSBodyPreRegisterHost = smsMailSetting.SMSBodyPreRegisterHost
        _smsMailSetting.SMSBodyPreRegisterVisitor = smsMailSetting.SMSBodyPreRegisterVisitor
        _smsMailSetting.ActivateConfirmVisitorSMS = smsMailSetting.ActivateConfirmVisitorSMS
        _smsMailSetting.ActivateReminderVisitorSMS = smsMailSetting.ActivateReminderVisitorSMS
        _smsMailSetting.ActivateConfirmHostSMS = smsMailSetting.ActivateConfirmHostSMS
        _smsMailSetting.ActivateReminderHostSMS = smsMailSetting.ActivateReminderHostSMS
        _smsMailSetting.ActivateVisitorSignoutSMSToVisitor = smsMailSetting.ActivateVisitorSignoutSMSToVisitor
        _smsMailSetting.ActivateVisitorSignoutSMSToHost = smsMailSetting.ActivateVisitorSignoutSMSToHost

        _smsMailSetting.MessageSubject = smsMailSetting.MessageSubject
        _smsMailSetting.AccountEmail = smsMailSetting.AccountEmail
        _smsMailSetting.IsPhoneField = smsMailSetting.IsPhoneField
        _smsMailSetting.IsEmailSMSAccount = smsMailSetting.IsEmailSMSAccount
        _smsMailSetting.IsUserDefinedInputAsSubject = smsMailSetting.IsUserDefinedInputAsSubject
        _smsMailSetting.UserDefinedField = smsMailSetting.UserDefinedField
        _smsMailSetting.From = smsMailSetting.From
        _smsMailSetting.Port = smsMailSetting.Port
        _smsMailSetting.IsSMSDomainAccount = smsMailSetting.IsSMSDomainAccount
        _smsMailSetting.DomainAccount = smsMailSetting.DomainAccount
        _smsMailSetting.UseAuthentication = smsMailSetting.UseAuthentication
        _smsMailSetting.UseAnonymous = smsMailSetting.UseAnonymous
        _smsMailSetting.UseSSL = smsMailSetting.UseSSL
        _smsMailSetting.AuthenticationUserName = smsMailSetting.AuthenticationUserName
        _smsMailSetting.AuthenticationPassword = smsMailSetting.AuthenticationPassword

        _smsMailSetting.IsSendSMSWithHttpAPI = smsMailSetting.IsSendSMSWithHttpAPI
        _smsMailSetting.HTTPDefaultSetting = smsMailSetting.HTTPDefaultSetting
        _smsMailSetting.HTTPProviderName = smsMailSetting.HTTPProviderName
        _smsMailSetting.HTTPAPIUserName = smsMailSetting.HTTPAPIUserName
        _smsMailSetting.HTTPAPIPassword = smsMailSetting.HTTPAPIPassword
        _smsMailSetting.HTTPRequestCommand = smsMailSetting.HTTPRequestCommand
        _smsMailSetting.HTTPMethod = smsMailSetting.HTTPMethod
        _smsMailSetting.HTTPContentType = smsMailSetting.HTTPContentType
        _smsMailSetting.HTTPCharset = smsMailSetting.HTTPCharset
        _smsMailSetting.HTTPAuthorizationType = smsMailSetting.HTTPAuthorizationType
        _smsMailSetting.HTTPBasicAuthorizationUserName = smsMailSetting.HTTPBasicAuthorizationUserName
        _smsMailSetting.HTTPBasicAuthorizationPassword = smsMailSetting.HTTPBasicAuthorizationPassword
        _smsMailSetting.HTTPBodyType = smsMailSetting.HTTPBodyType
        _smsMailSetting.HTTPParameterList = smsMailSetting.HTTPParameterList
        _smsMailSetting.HTTPBodyRawData = smsMailSetting.HTTPBodyRawData
        _smsMailSetting.HTTPCompanyName = smsMailSetting.HTTPCompanyName
        'for Https sms tecnik api
        _smsMailSetting.IsSendSMSWithSMSTeknik = smsMailSetting.IsSendSMSWithSMSTeknik
        _smsMailSetting.SMSTeknikWebserviceId = smsMailSetting.SMSTeknikWebserviceId
        _smsMailSetting.SMSTeknikWebserviceUserName = smsMailSetting.SMSTeknikWebserviceUserName
        _smsMailSetting.SMSTeknikWebservicePassword = smsMailSetting.SMSTeknikWebservicePassword

        _smsMailSetting.ModernAuthentication = smsMailSetting.ModernAuthentication
        _smsMailSetting.Tenantid = smsMailSetting.Tenantid
        _smsMailSetting.Clientid = smsMailSetting.Clientid
        _smsMailSetting.ClientSecret = smsMailSetting.ClientSecret
        _smsMailSetting.Scope = smsMailSetting.Scope
        ' Shows the copied values; handlers attached in Init run for every check that changes.
        ShowSettings()
    End Sub
#End Region

#Region "Helper"
    ''' <summary>
    ''' Sets the localized texts, keeps only the tab pages and activation checkboxes that match
    ''' _messagingType, and fills all seven field trees with the same macro fields. The string table
    ''' comes from the application singleton.
    ''' </summary>
    Private Sub LocalizePage()
        Dim stringTable As SolveZo.Common.ManagerStringTable = _
            ManagerApplication.Singleton.Resources.Strings
        'hide all checkbox, this will show below based on condition
        chkActivateConfirmVisitorSMS.Visible = False
        chkActivateReminderVisitorSMS.Visible = False
        chkActivateConfirmHostSMS.Visible = False
        chkActivateReminderHostSMS.Visible = False
        chkActivateVisitorSignoutSMSToVisitor.Visible = False
        chkActivateVisitorSignoutSMSToHost.Visible = False
        chkActivatePreRegisterCancelVisitor.Visible = False
        chkActivateConfirmVisitorSMS.Text = stringTable.VisitorMessagingSettingsUI_chkActivateConfirm
        chkActivateReminderVisitorSMS.Text = stringTable.VisitorMessagingSettingsUI_chkActivateReminder
        chkActivateConfirmHostSMS.Text = stringTable.VisitorMessagingSettingsUI_chkActivateConfirmHostMail
        chkActivateReminderHostSMS.Text = stringTable.VisitorMessagingSettingsUI_chkActivateReminderHostMail
        chkActivateVisitorSignoutSMSToVisitor.Text = stringTable.HostMessagingSettingsUI_chkVisitorSignoutMailToHost
        chkActivateVisitorSignoutSMSToHost.Text = stringTable.HostMessagingSettingsUI_chkVisitorSignoutMailToHost
        chkActivatePreRegisterCancelVisitor.Text = stringTable.HostMessagingSettingsUI_chkPreRegisterCancelVisitorSMS
        'Localize tab
        tabConfirmMess.Text = stringTable.VisitorMessagingSettingsUI_tabConfirmVisitorMail
        tabReminderMess.Text = stringTable.VisitorMessagingSettingsUI_tabReminderVisitorMail
        tabConfirmHostSMS.Text = stringTable.VisitorMessagingSettingsUI_tabConfirmHostMail
        tabReminderHostSMS.Text = stringTable.VisitorMessagingSettingsUI_tabReminderHostMail
        tabPreRegisterVisitorCancel.Text = stringTable.VisitorMessagingSettingsUI_tabPreRegisterCancelVisitor

        ' A messaging type with no branch here keeps every tab page and leaves all activation
        ' checkboxes hidden.
        Select Case _messagingType
            ' Alert recipients get only the confirmation tab, and only its checkbox becomes
            ' visible.
            Case MailSMSControl.MessagingTypes.AlertRecipientMessaging
                chkSMSEnable.Text = stringTable.AlertRecipientSettingsUI_chkActivatedAlertMessaging
                chkActivateConfirmVisitorSMS.Text = stringTable.AlertRecipientSettingsUI_chkActivateConfirm
                'Localize tab
                tabConfirmMess.Text = stringTable.AlertRecipientSettingsUI_tabConfirmVisitorMail
                TabComfirmMessage.TabPages.Remove(tabReminderMess)
                TabComfirmMessage.TabPages.Remove(tabConfirmHostSMS)
                TabComfirmMessage.TabPages.Remove(tabReminderHostSMS)
                TabComfirmMessage.TabPages.Remove(tabVisitorSignOutSMSToVisitor)
                TabComfirmMessage.TabPages.Remove(tabVisitorSignOutSMSToHost)
                TabComfirmMessage.TabPages.Remove(tabPreRegisterVisitorCancel)
                chkActivateConfirmVisitorSMS.Visible = True
                'hide the url note
                lblUrlNote.Visible = False

            Case MailSMSControl.MessagingTypes.HostMessaging
                chkSMSEnable.Text = stringTable.HostMessagingSettingsUI_chkSMSEnable

                'remove all tab page than add
                TabComfirmMessage.TabPages.Remove(tabConfirmMess)
                TabComfirmMessage.TabPages.Remove(tabVisitorSignOutSMSToVisitor)
                TabComfirmMessage.TabPages.Remove(tabVisitorSignOutSMSToHost)
                TabComfirmMessage.TabPages.Remove(tabPreRegisterVisitorCancel)
                TabComfirmMessage.TabPages.Add(tabConfirmMess)
                TabComfirmMessage.TabPages.Add(tabVisitorSignOutSMSToVisitor)
                TabComfirmMessage.TabPages.Add(tabVisitorSignOutSMSToHost)
                tabConfirmHostSMS.Text = stringTable.HostMessagingSettingsUI_tabConfirmHostMail 'VBS-1561
                tabConfirmMess.Text = stringTable.HostMessagingSettingsUI_tabConfirmVisitorMail
                tabVisitorSignOutSMSToVisitor.Text = stringTable.HostMessagingSettingsUI_tabVisitorSignoutMailtoVisitor
                tabVisitorSignOutSMSToHost.Text = stringTable.HostMessagingSettingsUI_tabVisitorSignoutMailtoHost
                ' Host messaging has no reminder tabs.
                TabComfirmMessage.TabPages.Remove(tabReminderMess)
                TabComfirmMessage.TabPages.Remove(tabReminderHostSMS)
                'show only corresponding checkbox
                chkActivateConfirmVisitorSMS.Visible = True
                chkActivateConfirmHostSMS.Visible = True
                chkActivateVisitorSignoutSMSToVisitor.Visible = True
                chkActivateVisitorSignoutSMSToHost.Visible = True
                'hide the url note
                lblUrlNote.Visible = False
                'Give courier option only when courier only option is activated
                If _activatecourieronly Then
                    ' The pre-registration cancel tab and its checkbox are reused for the courier
                    ' sign-in message to the host; ShowSettings and UpdateSettings map it to
                    ' SMSBodyCourierSigninHost and ActivateCourierSigninHostSMS for this type.
                    TabComfirmMessage.TabPages.Add(tabPreRegisterVisitorCancel)
                    chkActivatePreRegisterCancelVisitor.Visible = True
                    tabPreRegisterVisitorCancel.Text = stringTable.HostMessagingSettingsUI_tabCourierSigninMessageToHost
                    chkActivatePreRegisterCancelVisitor.Text = stringTable.HostMessagingSettingsUI_chkCourierSigninMessageToHost
                End If

            ' For visitors the two sign-out tabs and the cancel tab are reused for the
            ' pre-registration messages to visitor and host and for the pre-registration
            ' cancellation. The tabs are added only when PIN security is active, yet all seven
            ' checkboxes are made visible in either case.
            Case MailSMSControl.MessagingTypes.VisiorMassaging

                chkSMSEnable.Text = stringTable.VisitorMessagingSettingsUI_chkSendSMS

                TabComfirmMessage.TabPages.Remove(tabVisitorSignOutSMSToVisitor)
                TabComfirmMessage.TabPages.Remove(tabVisitorSignOutSMSToHost)
                TabComfirmMessage.TabPages.Remove(tabPreRegisterVisitorCancel)
                If _activatepinsecurity Then
                    TabComfirmMessage.TabPages.Add(tabVisitorSignOutSMSToVisitor)
                    TabComfirmMessage.TabPages.Add(tabVisitorSignOutSMSToHost)
                    TabComfirmMessage.TabPages.Add(tabPreRegisterVisitorCancel)
                    'Pre-registered visitor
                    tabVisitorSignOutSMSToVisitor.Text = stringTable.HostMessagingSettingsUI_tabVisitorPreRegisterMailtoVisitor 'VBS-1936
                    tabVisitorSignOutSMSToHost.Text = stringTable.HostMessagingSettingsUI_tabVisitorPreRegisterMailtoHost 'VBS-1894
                    tabPreRegisterVisitorCancel.Text = stringTable.HostMessagingSettingsUI_tabVisitorPreRegisterCancelVisitor 'VBS-1732

                End If
                'show only corresponding checkbox
                chkActivateConfirmVisitorSMS.Visible = True
                chkActivateReminderVisitorSMS.Visible = True
                chkActivateConfirmHostSMS.Visible = True
                chkActivateReminderHostSMS.Visible = True
                chkActivateVisitorSignoutSMSToVisitor.Visible = True
                chkActivateVisitorSignoutSMSToHost.Visible = True
                chkActivatePreRegisterCancelVisitor.Visible = True
                'change to  corresponding checkbox
                chkActivateVisitorSignoutSMSToVisitor.Text = stringTable.HostMessagingSettingsUI_chkVisitorPreRegisterMailtoVisitor
                chkActivateVisitorSignoutSMSToHost.Text = stringTable.HostMessagingSettingsUI_chkVisitorPreRegisterMailtoHost
                'display the url note
                lblUrlNote.Visible = True
                'change this as per the tabtext changes
                lblUrlNote.Left = chkActivateVisitorSignoutSMSToHost.Right + 5
        End Select

        chkSMSAnonymous.Text = stringTable.HostMessagingSettingsUI_Anonymous
        lblSMSSmtpServer.Text = stringTable.HostMessagingSettingsUI_lblSmtpServer
        lblSMSFrom.Text = stringTable.HostMessagingSettingsUI_lblFrom
        lblSMSUserName.Text = stringTable.HostMessagingSettingsUI_UserName
        chkSMSAutentisering.Text = stringTable.HostMessagingSettingsUI_Autentication
        chkSMSUseSSL.Text = stringTable.HostMessagingSettingsUI_UseSSL
        chkModernAuthentication.Text = stringTable.HostMessagingSettingsUI_ModernAuthentication
        lblSMSPassword.Text = stringTable.HostMessagingSettingsUI_Password
        btnSMSCheckAccount.Text = stringTable.HostMessagingSettingsUI_Autentication_Verify
        rndEmailSMSAccount.Text = stringTable.HostMessagingSettingsUI_lblSMSAccount
        lblSMSFromInfo.Text = stringTable.HostMessagingSettingsUI_lblFromInfo
        gboSMSService.Text = stringTable.HostMessagingSettingsUI_gboSMSService
        rdbCellPhone.Text = stringTable.HostMessagingSettingsUI_rdbCellPhone
        rdbPhone.Text = stringTable.HostMessagingSettingsUI_rdbPhone
        lblEmailSMSAccountInfo.Text = stringTable.HostMessagingSettingsUI_lblEmailSMSAccountInfo
        lblSMSDomainAccountInfo.Text = stringTable.HostMessagingSettingsUI_lblSMSDomainAccountInfo
        lblSMSSubject.Text = stringTable.HostMessagingSettingsUI_lblSMSSubject
        rndSendSMSWithHTTPAPI.Text = stringTable.HostMessagingSettingsUI_rndSendSMSWithHTTPAPI
        rndSMSDomainAccount.Text = stringTable.HostMessagingSettingsUI_rndSMSDomainAccount
        lblHTTPProviderName.Text = stringTable.HostMessagingSettingsUI_lblHTTPProviderName
        btnhttpRequestEdit.Text = stringTable.HostMessagingSettingsUI_btnhttpRequestEdit
        rndSendSMSWithSMSTeknik.Text = stringTable.HostMessagingSettingsUI_rndSendSMSWithSMSTeknik
        lblSendSMSTeknikId.Text = stringTable.HostMessagingSettingsUI_lblSendSMSTeknikId
        lblSendSMSTeknikUsername.Text = stringTable.HostMessagingSettingsUI_lblSMSAPIUsername
        lblSendSMSTeknikPassword.Text = stringTable.HostMessagingSettingsUI_lblSMSAPIPassword

        ' Cached for the test-send handler and the tree roots built below.
        _mailAccountWork = stringTable.HostMessagingSettingsUI_MailAccountWork
        _mailSentTestMailText = stringTable.HostMessagingSettingsUI_SentTestMailText
        _firstNodeText = stringTable.BadgePrintSettingUI_treeFields


        ' Macro fields from the global settings; the same list fills every tree.
        Dim listOfCustomQuestion As List(Of VisitOccasionMacroField) = ManagerCommon.GetVisitOccasionMacroField(ManagerApplication.Singleton.GlobalSettings, True)
        'addd all fields to fields
        fieldsConfirmSMS.Nodes.Clear()
        fieldsReminderVisitorSMS.Nodes.Clear()
        fieldsConfirmHostSMS.Nodes.Clear()
        fieldsReminderHostSMS.Nodes.Clear()
        fieldsVisitorSignoutSMSToVisitor.Nodes.Clear()
        fieldsVisitorSignoutSMSToHost.Nodes.Clear()
        fieldsPreRegisterCancelSMSToVisitor.Nodes.Clear()
        ' Each tree gets one root node whose Tag is empty. Double-clicking the root therefore
        ' inserts two spaces, since the handlers wrap the Tag as space, Tag, space.
        fieldsConfirmSMS.Nodes.Add(_firstNodeText).Tag = String.Empty
        fieldsReminderVisitorSMS.Nodes.Add(_firstNodeText).Tag = String.Empty
        fieldsConfirmHostSMS.Nodes.Add(_firstNodeText).Tag = String.Empty
        fieldsReminderHostSMS.Nodes.Add(_firstNodeText).Tag = String.Empty
        fieldsVisitorSignoutSMSToVisitor.Nodes.Add(_firstNodeText).Tag = String.Empty
        fieldsVisitorSignoutSMSToHost.Nodes.Add(_firstNodeText).Tag = String.Empty
        fieldsPreRegisterCancelSMSToVisitor.Nodes.Add(_firstNodeText).Tag = String.Empty
        ' Each macro field becomes a child of the root in all seven trees: MacroText is the label
        ' shown, MacroField is the Tag text that a double-click inserts.
        For Each macroField As VisitOccasionMacroField In listOfCustomQuestion
            fieldsConfirmSMS.Nodes(0).Nodes.Add(macroField.MacroText).Tag = macroField.MacroField
            fieldsReminderVisitorSMS.Nodes(0).Nodes.Add(macroField.MacroText).Tag = macroField.MacroField
            fieldsConfirmHostSMS.Nodes(0).Nodes.Add(macroField.MacroText).Tag = macroField.MacroField
            fieldsReminderHostSMS.Nodes(0).Nodes.Add(macroField.MacroText).Tag = macroField.MacroField
            fieldsVisitorSignoutSMSToVisitor.Nodes(0).Nodes.Add(macroField.MacroText).Tag = macroField.MacroField
            fieldsVisitorSignoutSMSToHost.Nodes(0).Nodes.Add(macroField.MacroText).Tag = macroField.MacroField
            fieldsPreRegisterCancelSMSToVisitor.Nodes(0).Nodes.Add(macroField.MacroText).Tag = macroField.MacroField
        Next
        'Set the domainname field in Url.Visitor/signout/pin link
        lblUrlNote.Tag = lblUrlNote.Tag.ToString.Replace("<domainname>", _domainname)
    End Sub


    ''' <summary>
    ''' Returns True straight away when SMS is not enabled. Otherwise it stops at the first failing
    ''' check, shows a localized message, focuses the box and returns False. Checks run only on
    ''' enabled boxes, and SynchSMSControls disables txtSMSFrom for the HTTP and SMSTeknik routes,
    ''' so those routes skip both From checks.
    ''' </summary>
    Public Function ValidateSettings() As Boolean
        'Do not validate if mail has not been enabled
        If chkSMSEnable.Checked Then
            'check email
            If txtSMSsmtpserver.Enabled Then
                If txtSMSsmtpserver.Text = String.Empty Then
                    ManagerApplication.Singleton.Resources.ShowMessage _
                        (ManagerApplication.Singleton.Resources.Strings.HostMessagingSettingsUI_TextSMTPServerNeeded, _
                         ManagerApplication.Singleton.Resources.Strings.HostMessagingSettingsUI_TextSMTPServerNeededHeader)
                    txtSMSsmtpserver.Focus()
                    Return False
                End If
            End If
            If txtSMSFrom.Enabled Then
                If txtSMSFrom.Text = String.Empty Then
                    ManagerApplication.Singleton.Resources.ShowMessage _
                        (ManagerApplication.Singleton.Resources.Strings.HostMessagingSettingsUI_TextUserNeeded, _
                         ManagerApplication.Singleton.Resources.Strings.HostMessagingSettingsUI_TextUserNeededHeader)
                    txtSMSFrom.Focus()
                    Return False
                End If
            End If
            'check email is valid or not
            Dim invalidMessage As String = ManagerApplication.Singleton.Resources.Strings.HostMessagingSettingsUI_TextInvalidEmail
            Dim invalidCaption As String = ManagerApplication.Singleton.Resources.Strings.HostMessagingSettingsUI_TextInvalidEmailHeader
            If txtSMSFrom.Enabled Then
                ' The "%s" placeholder in the localized message is replaced by the typed address,
                ' so an entry such as "abc" appears inside the error text.
                If Not Helpers.IsValidEmail(txtSMSFrom.Text) Then
                    invalidMessage = invalidMessage.Replace("%s", txtSMSFrom.Text)
                    ManagerApplication.Singleton.Resources.ShowMessage(invalidMessage, invalidCaption)
                    txtSMSFrom.Focus()
                    Return False
                End If
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' Fills the subject combo with the active user-defined fields, then copies the held settings
    ''' into the controls. The order of assignments decides the final values: type-specific bodies
    ''' come first, then shared bodies, and the stored activation flags come last, after values
    ''' derived from the text.
    ''' </summary>
    Private Sub ShowSettings()
        'userdefined field
        cmbUserDefinedValueForSubject.Items.Clear()
        Dim userdefinedfields As List(Of UserDefinedField) = ManagerApplication.Singleton.GlobalSettings.UserDefinedFields.GetAllActiveFields
        For Each userdefinedField As UserDefinedField In userdefinedfields
            cmbUserDefinedValueForSubject.Items.Add(userdefinedField)
        Next
        With _smsMailSetting
            chkSMSEnable.Checked = .SendSMSToHost
            txtSMSsmtpserver.Text = .SmtpMailServer
            Select Case _messagingType
                Case MailSMSControl.MessagingTypes.HostMessaging
                    ' Stored bodies mark line breaks with the two characters backslash and n,
                    ' because VB strings have no escapes; "Hi\nBye" shows as two lines.
                    ' UpdateSettings turns Environment.NewLine back into that pair. Null or
                    ' whitespace-only bodies leave the box as it was.
                    If Not .MessageBody Is Nothing AndAlso Not .MessageBody.Trim = String.Empty Then
                        txtConfirmHostSMS.Text = .MessageBody.Replace("\n", Environment.NewLine)
                    End If
                    If Not .SMSBodyVisitorSignoutToVisitor Is Nothing AndAlso Not .SMSBodyVisitorSignoutToVisitor.Trim = String.Empty Then
                        txtVisitorSignoutSMSToVisitor.Text = .SMSBodyVisitorSignoutToVisitor.Replace("\n", Environment.NewLine)
                    End If
                    If Not .SMSBodyVisitorSignout Is Nothing AndAlso Not .SMSBodyVisitorSignout.Trim = String.Empty Then
                        txtVisitorSignoutSMSToHost.Text = .SMSBodyVisitorSignout.Replace("\n", Environment.NewLine)
                    End If
                    If Not .SMSBodyCourierSigninHost Is Nothing AndAlso Not .SMSBodyCourierSigninHost.Trim = String.Empty Then
                        txtPreRegisterCancelVisitormessagebody.Text = .SMSBodyCourierSigninHost.Replace("\n", Environment.NewLine)
                    End If

                ' For visitors the sign-out and cancel boxes show the pre-registration bodies.
                Case MailSMSControl.MessagingTypes.VisiorMassaging
                    If Not .MessageBody Is Nothing AndAlso Not .MessageBody.Trim = String.Empty Then
                        txtConfirmSMS.Text = .MessageBody.Replace("\n", Environment.NewLine)
                    End If
                    If Not .SMSBodyPreRegisterVisitor Is Nothing AndAlso Not .SMSBodyPreRegisterVisitor.Trim = String.Empty Then
                        txtVisitorSignoutSMSToVisitor.Text = .SMSBodyPreRegisterVisitor.Replace("\n", Environment.NewLine)
                    End If
                    If Not .SMSBodyPreRegisterHost Is Nothing AndAlso Not .SMSBodyPreRegisterHost.Trim = String.Empty Then
                        txtVisitorSignoutSMSToHost.Text = .SMSBodyPreRegisterHost.Replace("\n", Environment.NewLine)
                    End If
                    If Not .SMSBodyPreRegisterCancelVisitor Is Nothing AndAlso Not .SMSBodyPreRegisterCancelVisitor.Trim = String.Empty Then
                        txtPreRegisterCancelVisitormessagebody.Text = .SMSBodyPreRegisterCancelVisitor.Replace("\n", Environment.NewLine)
                    End If
            End Select
            ' These run after the Select for every type; an empty shared body leaves whatever
            ' MessageBody put in the box.
            If Not .SMSBodyToVisitor Is Nothing AndAlso Not .SMSBodyToVisitor.Trim = String.Empty Then
                txtConfirmSMS.Text = .SMSBodyToVisitor.Replace("\n", Environment.NewLine)
            End If
            If Not .SMSBodyRem Is Nothing AndAlso Not .SMSBodyRem.Trim = String.Empty Then
                txtReminderVisitorSMS.Text = .SMSBodyRem.Replace("\n", Environment.NewLine)
            End If
            If Not .SMSBodyReminderHost Is Nothing AndAlso Not .SMSBodyReminderHost.Trim = String.Empty Then
                txtReminderHostSMS.Text = .SMSBodyReminderHost.Replace("\n", Environment.NewLine)
            End If
            If Not .SMSBodyConfirmHost Is Nothing AndAlso Not .SMSBodyConfirmHost.Trim = String.Empty Then
                txtConfirmHostSMS.Text = .SMSBodyConfirmHost.Replace("\n", Environment.NewLine)
            End If

            txtSMSFrom.Text = .From
            ' Each change raises its handler. Checking authentication runs SynchSMSControls(True),
            ' which clears anonymous; if both stored flags are true, the anonymous assignment that
            ' follows clears authentication again, so anonymous wins. Modern authentication is set
            ' later, and when it is true its handler clears basic authentication.
            chkSMSAutentisering.Checked = .UseAuthentication
            chkSMSAnonymous.Checked = .UseAnonymous
            chkSMSUseSSL.Checked = .UseSSL
            Select Case _messagingType
                Case MailSMSControl.MessagingTypes.HostMessaging
                    ' A confirmation checkbox is first ticked when its box holds text; the stored
                    ' flags assigned after this Select then replace that value.
                    If txtConfirmHostSMS.Text Is Nothing OrElse txtConfirmHostSMS.Text.Trim = "" Then
                        chkActivateConfirmHostSMS.Checked = False
                    Else
                        chkActivateConfirmHostSMS.Checked = True
                    End If
                    chkActivateVisitorSignoutSMSToVisitor.Checked = .ActivateVisitorSignoutSMSToVisitor
                    chkActivateVisitorSignoutSMSToHost.Checked = .ActivateVisitorSignoutSMSToHost
                    chkActivatePreRegisterCancelVisitor.Checked = .ActivateCourierSigninHostSMS
                Case MailSMSControl.MessagingTypes.VisiorMassaging

                    If txtConfirmSMS.Text Is Nothing OrElse txtConfirmSMS.Text.Trim = "" Then
                        chkActivateConfirmVisitorSMS.Checked = False
                    Else
                        chkActivateConfirmVisitorSMS.Checked = True
                    End If
                    chkActivateVisitorSignoutSMSToVisitor.Checked = .ActivatePreRegisterVisitorSMS
                    chkActivateVisitorSignoutSMSToHost.Checked = .ActivatePreRegisterHostSMS
                    chkActivatePreRegisterCancelVisitor.Checked = .ActivatePreRegisterCancelVisitorSMS
            End Select

            ' The stored flags decide the final state of these four checkboxes for every messaging
            ' type.
            chkActivateConfirmVisitorSMS.Checked = .ActivateConfirmVisitorSMS
            chkActivateReminderVisitorSMS.Checked = .ActivateReminderVisitorSMS
            chkActivateConfirmHostSMS.Checked = .ActivateConfirmHostSMS
            chkActivateReminderHostSMS.Checked = .ActivateReminderHostSMS
            txtSMSPassword.Text = .AuthenticationPassword
            txtSMSUserName.Text = .AuthenticationUserName
            ' A stored port of 0 shows as "0"; only an empty box is refilled with 25 when it loses
            ' focus.
            txtSMSPort.Text = .Port.ToString
            txtSMSAccount.Text = .AccountEmail
            ' IsPhoneField picks rdbPhone; otherwise rdbCellPhone is chosen.
            If .IsPhoneField Then
                rdbPhone.Checked = True
            Else
                rdbCellPhone.Checked = True
            End If
            rndEmailSMSAccount.Checked = .IsEmailSMSAccount
            rndSMSDomainAccount.Checked = .IsSMSDomainAccount
            ' When the stored settings name no email account, no HTTP route and no SMSTeknik
            ' route, the domain account is selected, so such settings still open with one route
            ' checked.
            If Not .IsEmailSMSAccount AndAlso Not .IsSendSMSWithHttpAPI AndAlso Not .IsSendSMSWithSMSTeknik Then
                rndSMSDomainAccount.Checked = True
            End If
            txtSMSDomainAccont.Text = .DomainAccount
            ' The subject checkbox is set before the combo and subject text: its handler clears
            ' the subject when unchecked, and setting the combo text can raise
            ' SelectedIndexChanged, which writes its own subject. Assigning txtSMSSubject last
            ' keeps the stored subject.
            chkUserDefinedAsSubject.Checked = .IsUserDefinedInputAsSubject
            cmbUserDefinedValueForSubject.Text = .UserDefinedField
            txtSMSSubject.Text = .MessageSubject

            'Setting for http and sms teknik
            rndSendSMSWithHTTPAPI.Checked = .IsSendSMSWithHttpAPI
            ' Only the provider name has a box; the rest of the HTTP definition is kept in fields
            ' for the request dialog and UpdateSettings.
            txtHTTPProviderName.Text = .HTTPProviderName
            _httpDefaultSetting = .HTTPDefaultSetting
            _httpUsername = .HTTPAPIUserName
            _httpPassword = .HTTPAPIPassword
            _httpRequest = .HTTPRequestCommand
            _httpMethod = .HTTPMethod
            _httpContentType = .HTTPContentType
            _httpCharset = .HTTPCharset
            _httpParameterList = .HTTPParameterList
            _httpPAuthorizationType = .HTTPAuthorizationType
            _httpBasicAuthorizationUserName = .HTTPBasicAuthorizationUserName
            _httpBasicAuthorizationPassword = .HTTPBasicAuthorizationPassword
            _httpBodyType = .HTTPBodyType
            _httpParameterList = .HTTPParameterList
            _httpBodyRowData = .HTTPBodyRawData
            _httpCompanyName = .HTTPCompanyName

            'For SMS Teknik
            rndSendSMSWithSMSTeknik.Checked = .IsSendSMSWithSMSTeknik
            txtSendSMSTeknikId.Text = .SMSTeknikWebserviceId
            txtSendSMSTeknikUsername.Text = .SMSTeknikWebserviceUserName
            txtSendSMSTeknikPassword.Text = .SMSTeknikWebservicePassword

            chkModernAuthentication.Checked = .ModernAuthentication
            txtTenantid.Text = .Tenantid
            txtClientid.Text = .Clientid
            ' A stored secret is masked with asterisks; an empty one leaves the box's password
            ' character unchanged.
            If .ClientSecret <> String.Empty Then
                txtClientSecret.PasswordChar = "*"c
                txtClientSecret.Text = .ClientSecret
            End If
            ' An empty scope is replaced with a fixed default scope and written back into the held
            ' settings, so that default is also saved when the user leaves the box untouched.
            If .Scope = String.Empty Then
                .Scope = "https://outlook.office365.com/.default"
            End If
            txtScope.Text = .Scope
        End With

        ' TreeView.Sort orders each tree's nodes alphabetically by text; ExpandAll then shows
        ' every macro field under its root.
        fieldsConfirmSMS.Sort()
        fieldsReminderVisitorSMS.Sort()
        fieldsConfirmHostSMS.Sort()
        fieldsReminderHostSMS.Sort()
        fieldsVisitorSignoutSMSToVisitor.Sort()
        fieldsVisitorSignoutSMSToHost.Sort()
        fieldsPreRegisterCancelSMSToVisitor.Sort()
        fieldsConfirmSMS.ExpandAll()
        fieldsReminderVisitorSMS.ExpandAll()
        fieldsConfirmHostSMS.ExpandAll()
        fieldsReminderHostSMS.ExpandAll()
        fieldsVisitorSignoutSMSToVisitor.ExpandAll()
        fieldsVisitorSignoutSMSToHost.ExpandAll()
        fieldsPreRegisterCancelSMSToVisitor.ExpandAll()
        ' Runs last so the enabled states match the values just loaded.
        SynchSMSControls()
    End Sub

    ''' <summary>
    ''' Copies the controls back into the held settings, the reverse of ShowSettings: line breaks
    ''' become the two characters backslash and n, and an activation flag is saved as False whenever
    ''' its body is empty or whitespace, whatever its checkbox shows. A ticked checkbox over a body
    ''' of "  " therefore saves False.
    ''' </summary>
    Private Sub UpdateSettings()
        With _smsMailSetting
            'host messaging
            Select Case _messagingType
                Case MailSMSControl.MessagingTypes.HostMessaging
                    ' For hosts the confirmation box fills MessageBody, and the shared assignments
                    ' below write the same text to SMSBodyConfirmHost.
                    .MessageBody = txtConfirmHostSMS.Text.Replace(Environment.NewLine, "\n")
                    .SMSBodyVisitorSignoutToVisitor = txtVisitorSignoutSMSToVisitor.Text.Replace(Environment.NewLine, "\n")
                    .SMSBodyVisitorSignout = txtVisitorSignoutSMSToHost.Text.Replace(Environment.NewLine, "\n")
                    .SMSBodyCourierSigninHost = txtPreRegisterCancelVisitormessagebody.Text.Replace(Environment.NewLine, "\n")

                    If txtVisitorSignoutSMSToVisitor.Text Is Nothing Or txtVisitorSignoutSMSToVisitor.Text.Trim = "" Then
                        .ActivateVisitorSignoutSMSToVisitor = False
                    Else
                        .ActivateVisitorSignoutSMSToVisitor = chkActivateVisitorSignoutSMSToVisitor.Checked
                    End If
                    If txtVisitorSignoutSMSToHost.Text Is Nothing Or txtVisitorSignoutSMSToHost.Text.Trim = "" Then
                        .ActivateVisitorSignoutSMSToHost = False
                    Else
                        .ActivateVisitorSignoutSMSToHost = chkActivateVisitorSignoutSMSToHost.Checked
                    End If
                    If txtPreRegisterCancelVisitormessagebody.Text Is Nothing Or txtPreRegisterCancelVisitormessagebody.Text.Trim = "" Then
                        .ActivateCourierSigninHostSMS = False
                    Else
                        .ActivateCourierSigninHostSMS = chkActivatePreRegisterCancelVisitor.Checked
                    End If
                Case MailSMSControl.MessagingTypes.VisiorMassaging
                    ' For visitors the confirmation box fills MessageBody, and SMSBodyToVisitor
                    ' below receives the same text. Alert recipient messaging writes MessageBody
                    ' nowhere in this method.
                    .MessageBody = txtConfirmSMS.Text.Replace(Environment.NewLine, "\n")
                    .SMSBodyPreRegisterVisitor = txtVisitorSignoutSMSToVisitor.Text.Replace(Environment.NewLine, "\n")
                    .SMSBodyPreRegisterHost = txtVisitorSignoutSMSToHost.Text.Replace(Environment.NewLine, "\n")
                    .SMSBodyPreRegisterCancelVisitor = txtPreRegisterCancelVisitormessagebody.Text.Replace(Environment.NewLine, "\n")

                    If txtVisitorSignoutSMSToVisitor.Text Is Nothing Or txtVisitorSignoutSMSToVisitor.Text.Trim = "" Then
                        .ActivatePreRegisterVisitorSMS = False
                    Else
                        .ActivatePreRegisterVisitorSMS = chkActivateVisitorSignoutSMSToVisitor.Checked
                    End If
                    If txtPreRegisterCancelVisitormessagebody.Text Is Nothing Or txtPreRegisterCancelVisitormessagebody.Text.Trim = "" Then
                        .ActivatePreRegisterCancelVisitorSMS = False
                    Else
                        .ActivatePreRegisterCancelVisitorSMS = chkActivatePreRegisterCancelVisitor.Checked
                    End If
                    If txtVisitorSignoutSMSToHost.Text Is Nothing Or txtVisitorSignoutSMSToHost.Text.Trim = "" Then
                        .ActivatePreRegisterHostSMS = False
                    Else
                        .ActivatePreRegisterHostSMS = chkActivateVisitorSignoutSMSToHost.Checked
                    End If
            End Select
            ' Written for every messaging type, including boxes whose tabs LocalizePage removed;
            ' those boxes keep the text ShowSettings put in them.
            .SMSBodyToVisitor = txtConfirmSMS.Text.Replace(Environment.NewLine, "\n")
            .SMSBodyRem = txtReminderVisitorSMS.Text.Replace(Environment.NewLine, "\n")
            .SMSBodyReminderHost = txtReminderHostSMS.Text.Replace(Environment.NewLine, "\n")
            .SMSBodyConfirmHost = txtConfirmHostSMS.Text.Replace(Environment.NewLine, "\n")

            .SendSMSToHost = chkSMSEnable.Checked
            .SmtpMailServer = txtSMSsmtpserver.Text
            .From = txtSMSFrom.Text
            .UseAuthentication = chkSMSAutentisering.Checked
            .UseAnonymous = chkSMSAnonymous.Checked
            .UseSSL = chkSMSUseSSL.Checked

            .ModernAuthentication = chkModernAuthentication.Checked
            If txtConfirmSMS.Text Is Nothing Or txtConfirmSMS.Text.Trim = "" Then
                .ActivateConfirmVisitorSMS = False
            Else
                .ActivateConfirmVisitorSMS = chkActivateConfirmVisitorSMS.Checked
            End If
            If txtReminderVisitorSMS.Text Is Nothing Or txtReminderVisitorSMS.Text.Trim = "" Then
                .ActivateReminderVisitorSMS = False
            Else
                .ActivateReminderVisitorSMS = chkActivateReminderVisitorSMS.Checked
            End If
            If txtConfirmHostSMS.Text Is Nothing Or txtConfirmHostSMS.Text.Trim = "" Then
                .ActivateConfirmHostSMS = False
            Else
                .ActivateConfirmHostSMS = chkActivateConfirmHostSMS.Checked
            End If
            If txtReminderHostSMS.Text Is Nothing Or txtReminderHostSMS.Text.Trim = "" Then
                .ActivateReminderHostSMS = False
            Else
                .ActivateReminderHostSMS = chkActivateReminderHostSMS.Checked
            End If
            ' Credentials are trimmed, so " user " is saved as "user"; the SMTP server and From
            ' address are saved as typed.
            .AuthenticationPassword = txtSMSPassword.Text.Trim
            .AuthenticationUserName = txtSMSUserName.Text.Trim
            ' An empty port is saved as 0. Otherwise the keystroke filter allows only digits, but
            ' pasted text passes it; a port that is not a whole number in Integer range, such as
            ' "25a" or "99999999999", falls back to 25, the default SMTP port that the box shows.
            If txtSMSPort.Text.Trim = String.Empty Then
                .Port = 0
            ElseIf Not Integer.TryParse(txtSMSPort.Text.Trim, .Port) Then
                .Port = 25
            End If
            .AccountEmail = txtSMSAccount.Text.Trim
            .IsPhoneField = rdbPhone.Checked
            .IsUserDefinedInputAsSubject = chkUserDefinedAsSubject.Checked
            ' The user-defined field is saved by its combo text, matching how ShowSettings
            ' restores it.
            .UserDefinedField = cmbUserDefinedValueForSubject.Text
            .MessageSubject = txtSMSSubject.Text.Trim
            .DomainAccount = txtSMSDomainAccont.Text.Trim
            .IsEmailSMSAccount = rndEmailSMSAccount.Checked
            .IsSMSDomainAccount = rndSMSDomainAccount.Checked

            'for http
            .IsSendSMSWithHttpAPI = rndSendSMSWithHTTPAPI.Checked
            .HTTPProviderName = txtHTTPProviderName.Text
            .HTTPDefaultSetting = _httpDefaultSetting
            .HTTPAPIUserName = _httpUsername
            .HTTPAPIPassword = _httpPassword
            .HTTPRequestCommand = _httpRequest
            .HTTPMethod = _httpMethod
            .HTTPContentType = _httpContentType
            .HTTPCharset = _httpCharset
            .HTTPAuthorizationType = _httpPAuthorizationType
            .HTTPBasicAuthorizationUserName = _httpBasicAuthorizationUserName
            .HTTPBasicAuthorizationPassword = _httpBasicAuthorizationPassword
            .HTTPBodyType = _httpBodyType
            .HTTPParameterList = _httpParameterList
            .HTTPBodyRawData = _httpBodyRowData
            .HTTPCompanyName = _httpCompanyName

            'for SMS Teknik
            .IsSendSMSWithSMSTeknik = rndSendSMSWithSMSTeknik.Checked
            .SMSTeknikWebserviceId = txtSendSMSTeknikId.Text
            .SMSTeknikWebserviceUserName = txtSendSMSTeknikUsername.Text
            .SMSTeknikWebservicePassword = txtSendSMSTeknikPassword.Text

            .ModernAuthentication = chkModernAuthentication.Checked
            .Tenantid = txtTenantid.Text
            .Clientid = txtClientid.Text
            .ClientSecret = txtClientSecret.Text
            .Scope = txtScope.Text
        End With
    End Sub

    ''' <summary>
    ''' Derives the Enabled state of each control from chkSMSEnable and the chosen route and account
    ''' type, and keeps basic authentication and anonymous access exclusive. Setting Checked values
    ''' here raises their handlers, which call this method again; the recursion ends because a
    ''' checkbox raises CheckedChanged only when its value changes. Passing force as True turns
    ''' authentication on and anonymous off.
    ''' </summary>
    Private Sub SynchSMSControls(Optional ByVal force As Boolean = False)
        ' Without SMS activated in the application, the enable box is unchecked and locked, so
        ' every control below is disabled too.
        If Not ManagerApplication.Singleton.IsSMSActivated Then
            chkSMSEnable.Checked = False
            chkSMSEnable.Enabled = False
        End If
        Dim enableFlag As Boolean = chkSMSEnable.Checked
        txtConfirmSMS.Enabled = enableFlag
        fieldsConfirmSMS.Enabled = enableFlag
        fieldsReminderVisitorSMS.Enabled = enableFlag
        fieldsConfirmHostSMS.Enabled = enableFlag
        fieldsReminderHostSMS.Enabled = enableFlag
        fieldsVisitorSignoutSMSToVisitor.Enabled = enableFlag
        fieldsVisitorSignoutSMSToHost.Enabled = enableFlag
        fieldsPreRegisterCancelSMSToVisitor.Enabled = enableFlag
        ' The From address is used only on the SMTP route, so it is disabled for the HTTP and
        ' SMSTeknik routes.
        txtSMSFrom.Enabled = enableFlag AndAlso Not rndSendSMSWithHTTPAPI.Checked AndAlso Not rndSendSMSWithSMSTeknik.Checked
        txtSMSsmtpserver.Enabled = enableFlag
        chkSMSAutentisering.Enabled = enableFlag
        chkSMSAnonymous.Enabled = enableFlag
        chkSMSUseSSL.Enabled = enableFlag
        chkModernAuthentication.Enabled = enableFlag
        chkActivateConfirmVisitorSMS.Enabled = enableFlag
        chkActivateReminderVisitorSMS.Enabled = enableFlag
        chkActivateConfirmHostSMS.Enabled = enableFlag
        chkActivateReminderHostSMS.Enabled = enableFlag
        chkActivateVisitorSignoutSMSToVisitor.Enabled = enableFlag
        chkActivateVisitorSignoutSMSToHost.Enabled = enableFlag
        chkActivatePreRegisterCancelVisitor.Enabled = enableFlag
        ' Username and password need both SMS enabled and authentication checked.
        txtSMSPassword.Enabled = enableFlag AndAlso chkSMSAutentisering.Checked
        txtSMSUserName.Enabled = enableFlag AndAlso chkSMSAutentisering.Checked
        btnSMSCheckAccount.Enabled = enableFlag
        txtSMSPort.Enabled = enableFlag
        rdbCellPhone.Enabled = enableFlag
        rdbPhone.Enabled = enableFlag
        rndEmailSMSAccount.Enabled = enableFlag
        rndSMSDomainAccount.Enabled = enableFlag
        ' Subject options belong to the domain account: the typed subject is editable only when no
        ' user-defined field supplies it.
        chkUserDefinedAsSubject.Enabled = enableFlag AndAlso rndSMSDomainAccount.Checked
        cmbUserDefinedValueForSubject.Enabled = enableFlag AndAlso chkUserDefinedAsSubject.Checked
        txtSMSSubject.Enabled = enableFlag AndAlso rndSMSDomainAccount.Checked AndAlso Not chkUserDefinedAsSubject.Checked
        txtSMSAccount.Enabled = enableFlag AndAlso rndEmailSMSAccount.Checked
        txtSMSDomainAccont.Enabled = enableFlag AndAlso rndSMSDomainAccount.Checked
        cmbUserDefinedValueForSubject.Enabled = chkUserDefinedAsSubject.Checked
        rndSendSMSWithHTTPAPI.Enabled = enableFlag
        rndSendSMSWithSMSTeknik.Enabled = enableFlag
        ' Each route's panel is enabled only while its radio is checked; the SMTP group is hidden
        ' as well as disabled when another route is chosen.
        pnlHTTPAPIInfo.Enabled = enableFlag AndAlso rndSendSMSWithHTTPAPI.Checked
        pnlSMSTeknikInfo.Enabled = enableFlag AndAlso rndSendSMSWithSMSTeknik.Checked
        gboSMTPSettings.Enabled = enableFlag AndAlso Not rndSendSMSWithHTTPAPI.Checked AndAlso Not rndSendSMSWithSMSTeknik.Checked
        gboSMTPSettings.Visible = Not rndSendSMSWithHTTPAPI.Checked AndAlso Not rndSendSMSWithSMSTeknik.Checked

        ' Choosing an account type clears the other type's boxes, so switching to the domain
        ' account erases the typed email account, and UpdateSettings then saves it empty.
        If rndSMSDomainAccount.Checked Then
            txtSMSAccount.Text = String.Empty
        End If
        If rndEmailSMSAccount.Checked Then
            txtSMSDomainAccont.Text = String.Empty
            txtSMSSubject.Text = String.Empty
        End If
        ' Anonymous access clears authentication here; the reverse case follows when
        ' authentication is checked or forced.
        If chkSMSAnonymous.Checked Then
            chkSMSAutentisering.Checked = False
        End If
        ' Only authentication or anonymous, om users chose to use an encrypted server (SSL or TLS) it doesn't allow anonymous.
        If chkSMSAutentisering.Checked OrElse force Then
            chkSMSAnonymous.Checked = False
            chkSMSAutentisering.Checked = True
        End If
    End Sub


    ''' <summary>
    ''' Handles KeyPress despite its name. InStr is 1-based and returns 0 when the key is not in the
    ''' allowed list, so "a" gives 0 and is marked handled, which drops it, while "7" gives 8 and
    ''' passes.
    ''' </summary>
    Private Sub txtSMSPort_TextChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Dim strInt As String = "0123456789" & ControlChars.Back

        If InStr(strInt, e.KeyChar.ToString) = 0 Then
            e.Handled = True
        End If
    End Sub
#End Region

#Region "Control event handler"
    ''' <summary>
    ''' Refills an empty port box with 25 when it loses focus.
    ''' </summary>
    Private Sub lblSMSPort_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        If txtSMSPort.Text.Trim = String.Empty Then
            txtSMSPort.Text = "25"
        End If
    End Sub

    Private Sub chkSMSEnable_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        SynchSMSControls()
    End Sub

    ''' <summary>
    ''' Basic and modern authentication exclude each other: checking this box clears modern
    ''' authentication, and chkModernAuthentication_CheckedChanged does the reverse. The checked
    ''' state is passed as force, so checking it also clears anonymous.
    ''' </summary>
    Private Sub chkSMSAutentisering_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If chkSMSAutentisering.Checked Then
            chkModernAuthentication.Checked = False
        End If
        SynchSMSControls(chkSMSAutentisering.Checked)
    End Sub

    Private Sub chkSMSAnonymous_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        SynchSMSControls()
    End Sub

    ''' <summary>
    ''' Requires a server and From address, then writes every control into the held settings, so the
    ''' test uses exactly the values shown and those values stay in the held object. It does nothing
    ''' more when SMS is disabled.
    ''' </summary>
    Private Sub btnSMSCheckAccount_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If txtSMSsmtpserver.Text.Trim = String.Empty Then
            MessageBox.Show(ManagerApplication.Singleton.Resources.Strings.HostMessagingSettingsUI_msgEmptySmtpServerError, "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtSMSsmtpserver.Focus()
            Exit Sub
        End If

        If txtSMSFrom.Text.Trim = String.Empty Then
            Dim invalidMessage As String = ManagerApplication.Singleton.Resources.Strings.HostMessagingSettingsUI_TextUserNeeded
            Dim invalidCaption As String = ManagerApplication.Singleton.Resources.Strings.HostMessagingSettingsUI_TextUserNeededHeader
            MessageBox.Show(invalidMessage, invalidCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtSMSFrom.Focus()
            Exit Sub
        End If

        UpdateSettings()

        If Not _smsMailSetting.SendSMSToHost Then
            Return
        End If

        ' The cursor is reset after the Try block, so the send path and the exception path both
        ' restore it.
        Me.Cursor = Cursors.WaitCursor
        Try
            Dim errorMessage As String = String.Empty
            'with authentication
            With _smsMailSetting
                ' The test message goes from the From address to itself, with the localized test
                ' text as subject and body, encoded as ISO-8859-1.
                Dim msg As New MailMessage(.From, .From, _mailSentTestMailText, _mailSentTestMailText, System.Text.Encoding.GetEncoding("iso-8859-1"))
                If .UseAuthentication Then
                    msg.SetAuthentication(.AuthenticationUserName, .AuthenticationPassword)
                End If
                ' errorMessage is passed to Send; if it is still empty afterwards, the localized
                ' success text is shown instead.
                msg.Send(.SmtpMailServer, .Port, .UseAuthentication, .ModernAuthentication, .Tenantid, .Clientid, .ClientSecret, .Scope, errorMessage, .UseSSL, .UseAnonymous)
            End With

            If errorMessage = String.Empty Then
                errorMessage = _mailAccountWork
            End If
            MessageBox.Show(errorMessage, "Information", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Information", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        End Try
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Shows localized help text about entering an SMTP server.
    ''' </summary>
    Private Sub lnkSMSInformation_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        Dim invalidMessage As String = ManagerApplication.Singleton.Resources.Strings.HostMessagingSettingsUI_TextEnterSMTPServer
        ManagerApplication.Singleton.Resources.ShowMessage(invalidMessage, ManagerApplication.Singleton.Resources.Strings.HostMessagingSettingsUI_TextEnterSMTPServerHeader)
    End Sub

    Private Sub rndDomainSMSAccount_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        SynchSMSControls()
    End Sub

    Private Sub rndEmailSMSAccount_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        'clear the user defineindex and subject cintent
        SynchSMSControls()
    End Sub

    ''' <summary>
    ''' Selecting a field writes a space followed by the field name between hash marks into the
    ''' subject, so a field named Company gives " #Company#". A cleared selection exits without
    ''' touching the subject.
    ''' </summary>
    Private Sub cmbUserDefinedValueForSubject_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If cmbUserDefinedValueForSubject.SelectedItem Is Nothing Then
            Exit Sub
        End If
        txtSMSSubject.Text = " #" + cmbUserDefinedValueForSubject.SelectedItem.ToString + "#"
    End Sub

    ''' <summary>
    ''' Unchecking clears the subject and the combo selection; setting SelectedIndex to -1 raises
    ''' SelectedIndexChanged, which exits because SelectedItem is Nothing.
    ''' </summary>
    Private Sub chkUserDefinedAsSubject_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        cmbUserDefinedValueForSubject.Enabled = chkUserDefinedAsSubject.Checked
        txtSMSSubject.Enabled = Not chkUserDefinedAsSubject.Checked

        If Not chkUserDefinedAsSubject.Checked Then
            txtSMSSubject.Text = String.Empty
        End If
        If Not chkUserDefinedAsSubject.Checked Then
            cmbUserDefinedValueForSubject.SelectedIndex = -1
        End If
    End Sub

    ''' <summary>
    ''' Inserts the selected node's Tag wrapped in single spaces at the recorded caret, then moves
    ''' the caret past it: a 6-character Tag inserted at 5 adds 8 characters, so the caret lands at
    ''' 5 + 6 + 2 = 13. Focus returns to the box for typing to continue.
    ''' </summary>
    Private Sub fieldsConfirmSMS_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        If fieldsConfirmSMS.SelectedNode IsNot Nothing Then
            txtConfirmSMS.Text = txtConfirmSMS.Text.Insert(_smsMessagetxtPos, " " & fieldsConfirmSMS.SelectedNode.Tag.ToString & " ")
            txtConfirmSMS.SelectionStart = _smsMessagetxtPos + fieldsConfirmSMS.SelectedNode.Tag.ToString.Length + 2
            txtConfirmSMS.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Same insertion and caret arithmetic as fieldsConfirmSMS_DoubleClick, for the visitor
    ''' reminder box.
    ''' </summary>
    Private Sub fieldsReminderVisitorSMS_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        If fieldsReminderVisitorSMS.SelectedNode IsNot Nothing Then
            txtReminderVisitorSMS.Text = txtReminderVisitorSMS.Text.Insert(_smsMessagetxtPos, " " & fieldsReminderVisitorSMS.SelectedNode.Tag.ToString & " ")
            txtReminderVisitorSMS.SelectionStart = _smsMessagetxtPos + fieldsReminderVisitorSMS.SelectedNode.Tag.ToString.Length + 2
            txtReminderVisitorSMS.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Same insertion and caret arithmetic as fieldsConfirmSMS_DoubleClick, for the host
    ''' confirmation box.
    ''' </summary>
    Private Sub fieldsConfirmHostSMS_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        If fieldsConfirmHostSMS.SelectedNode IsNot Nothing Then
            txtConfirmHostSMS.Text = txtConfirmHostSMS.Text.Insert(_smsMessagetxtPos, " " & fieldsConfirmHostSMS.SelectedNode.Tag.ToString & " ")
            txtConfirmHostSMS.SelectionStart = _smsMessagetxtPos + fieldsConfirmHostSMS.SelectedNode.Tag.ToString.Length + 2
            txtConfirmHostSMS.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Same insertion and caret arithmetic as fieldsConfirmSMS_DoubleClick, for the host reminder
    ''' box.
    ''' </summary>
    Private Sub fieldsReminderHostSMS_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        If fieldsReminderHostSMS.SelectedNode IsNot Nothing Then
            txtReminderHostSMS.Text = txtReminderHostSMS.Text.Insert(_smsMessagetxtPos, " " & fieldsReminderHostSMS.SelectedNode.Tag.ToString & " ")
            txtReminderHostSMS.SelectionStart = _smsMessagetxtPos + fieldsReminderHostSMS.SelectedNode.Tag.ToString.Length + 2
            txtReminderHostSMS.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Same insertion and caret arithmetic as fieldsConfirmSMS_DoubleClick, for the sign-out or
    ''' pre-registration message to the visitor.
    ''' </summary>
    Private Sub fieldsVisitorSignoutSMSVisitor_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        If fieldsVisitorSignoutSMSToVisitor.SelectedNode IsNot Nothing Then
            txtVisitorSignoutSMSToVisitor.Text = txtVisitorSignoutSMSToVisitor.Text.Insert(_smsMessagetxtPos, " " & fieldsVisitorSignoutSMSToVisitor.SelectedNode.Tag.ToString & " ")
            txtVisitorSignoutSMSToVisitor.SelectionStart = _smsMessagetxtPos + fieldsVisitorSignoutSMSToVisitor.SelectedNode.Tag.ToString.Length + 2
            txtVisitorSignoutSMSToVisitor.Focus()
        End If
    End Sub

    Private Sub fieldsVisitorSignoutSMSHost_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        If fieldsVisitorSignoutSMSToHost.SelectedNode IsNot Nothing Then
            ' The VisitOccasionUniqueGUID macro goes in without surrounding spaces, so it joins
            ' directly to the text around it; every other Tag is wrapped in spaces.
            If fieldsVisitorSignoutSMSToHost.SelectedNode.Tag.ToString = "VisitOccasionUniqueGUID" Then
                txtVisitorSignoutSMSToHost.Text = txtVisitorSignoutSMSToHost.Text.Insert(_smsMessagetxtPos, fieldsVisitorSignoutSMSToHost.SelectedNode.Tag.ToString)
            Else
                txtVisitorSignoutSMSToHost.Text = txtVisitorSignoutSMSToHost.Text.Insert(_smsMessagetxtPos, " " & fieldsVisitorSignoutSMSToHost.SelectedNode.Tag.ToString & " ")
            End If
            txtVisitorSignoutSMSToHost.SelectionStart = _smsMessagetxtPos + fieldsVisitorSignoutSMSToHost.SelectedNode.Tag.ToString.Length + 2
            txtVisitorSignoutSMSToHost.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Same insertion and caret arithmetic as fieldsConfirmSMS_DoubleClick, for the cancel or
    ''' courier message box.
    ''' </summary>
    Private Sub fieldsPreRegisterCancelSMSToVisitor_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        If fieldsPreRegisterCancelSMSToVisitor.SelectedNode IsNot Nothing Then
            txtPreRegisterCancelVisitormessagebody.Text = txtPreRegisterCancelVisitormessagebody.Text.Insert(_smsMessagetxtPos, " " & fieldsPreRegisterCancelSMSToVisitor.SelectedNode.Tag.ToString & " ")
            txtPreRegisterCancelVisitormessagebody.SelectionStart = _smsMessagetxtPos + fieldsPreRegisterCancelSMSToVisitor.SelectedNode.Tag.ToString.Length + 2
            txtPreRegisterCancelVisitormessagebody.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Records the caret when focus leaves the box, which happens when the user clicks a field tree
    ''' before double-clicking it.
    ''' </summary>
    Private Sub txtConfirmSMS_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
        _smsMessagetxtPos = txtConfirmSMS.SelectionStart
    End Sub

    Private Sub txtReminderVisitorSMS_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
        _smsMessagetxtPos = txtReminderVisitorSMS.SelectionStart
    End Sub

    Private Sub txtConfirmHostSMS_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
        _smsMessagetxtPos = txtConfirmHostSMS.SelectionStart
    End Sub

    Private Sub txtReminderHostSMS_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
        _smsMessagetxtPos = txtReminderHostSMS.SelectionStart
    End Sub

    Private Sub txtVisitorSignoutSMSVisitor_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
        _smsMessagetxtPos = txtVisitorSignoutSMSToVisitor.SelectionStart
    End Sub

    Private Sub txtVisitorSignoutSMSHost_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
        _smsMessagetxtPos = txtVisitorSignoutSMSToHost.SelectionStart
    End Sub

    Private Sub txtPreRegisterCancelVisitormessagebody_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
        _smsMessagetxtPos = txtPreRegisterCancelVisitormessagebody.SelectionStart
    End Sub

    ''' <summary>
    ''' Route changes re-run SynchSMSControls to enable the matching settings.
    ''' </summary>
    Private Sub rbSendSMSWithHTTPAPI_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        SynchSMSControls()
    End Sub

    ''' <summary>
    ''' Route changes re-run SynchSMSControls to enable the matching settings.
    ''' </summary>
    Private Sub rndsmsteknik_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        SynchSMSControls()
    End Sub

    ''' <summary>
    ''' Loads the cached HTTP definition into an EditHTTPRequestUI dialog opened for "SMS" and
    ''' copies the values back only on OK; Cancel leaves the cached fields unchanged. Nothing
    ''' reaches the held settings until UpdateSettings runs.
    ''' </summary>
    Private Sub btnhttpRequestEdit_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim editmailhttprequest As New EditHTTPRequestUI(Nothing, Nothing, Nothing, Nothing, "SMS", Nothing)
        editmailhttprequest.ProviderName = txtHTTPProviderName.Text
        editmailhttprequest.DefaultSetting = _httpDefaultSetting
        editmailhttprequest.Username = _httpUsername
        editmailhttprequest.Password = _httpPassword
        editmailhttprequest.HttpRequest = _httpRequest
        editmailhttprequest.HttpMethod = _httpMethod
        editmailhttprequest.HttpContentType = _httpContentType
        editmailhttprequest.HttpCharset = _httpCharset
        editmailhttprequest.HTTPAuthorizationType = _httpPAuthorizationType
        editmailhttprequest.HTTPBasicAuthorizationUserName = _httpBasicAuthorizationUserName
        editmailhttprequest.HTTPBasicAuthorizationPassword = _httpBasicAuthorizationPassword
        editmailhttprequest.HTTPBodyType = _httpBodyType
        editmailhttprequest.HttpParameterList = _httpParameterList
        editmailhttprequest.HTTPBodyRowData = _httpBodyRowData
        editmailhttprequest.HTTPCompanyName = _httpCompanyName
        ' These three tab pages are removed from the dialog before it is shown.
        editmailhttprequest.TabControl1.TabPages.Remove(editmailhttprequest.tbSelectGroup)
        editmailhttprequest.TabControl1.TabPages.Remove(editmailhttprequest.tpAccessGroup)
        editmailhttprequest.TabControl1.TabPages.Remove(editmailhttprequest.tpMapping)

        If editmailhttprequest.ShowDialog = Windows.Forms.DialogResult.OK Then

            ' Update the content variables from the editmailhttprequest
            txtHTTPProviderName.Text = editmailhttprequest.ProviderName
            _httpDefaultSetting = editmailhttprequest.DefaultSetting
            _httpUsername = editmailhttprequest.Username
            _httpPassword = editmailhttprequest.Password
            _httpRequest = editmailhttprequest.HttpRequest
            _httpMethod = editmailhttprequest.HttpMethod
            _httpContentType = editmailhttprequest.HttpContentType
            _httpCharset = editmailhttprequest.HttpCharset
            _httpPAuthorizationType = editmailhttprequest.HTTPAuthorizationType
            _httpBasicAuthorizationUserName = editmailhttprequest.HTTPBasicAuthorizationUserName
            _httpBasicAuthorizationPassword = editmailhttprequest.HTTPBasicAuthorizationPassword
            _httpBodyType = editmailhttprequest.HTTPBodyType
            _httpParameterList = editmailhttprequest.HttpParameterList
            _httpBodyRowData = editmailhttprequest.HTTPBodyRowData
            _httpCompanyName = editmailhttprequest.HTTPCompanyName

        End If
    End Sub

    'VBS-1939
    Private Sub chkActivateVisitorSignoutSMSToVisitor_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The box and tree follow this checkbox. SynchSMSControls also sets the tree's Enabled
        ' from chkSMSEnable, so whichever runs later decides it.
        txtVisitorSignoutSMSToVisitor.Enabled = chkActivateVisitorSignoutSMSToVisitor.Checked
        fieldsVisitorSignoutSMSToVisitor.Enabled = chkActivateVisitorSignoutSMSToVisitor.Checked
    End Sub

    'VBS-1732
    Private Sub chkActivatePreRegisterCancelVisitor_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The box and tree follow this checkbox; as above, SynchSMSControls also sets the tree's
        ' Enabled, and the later call decides it.
        txtPreRegisterCancelVisitormessagebody.Enabled = chkActivatePreRegisterCancelVisitor.Checked
        fieldsPreRegisterCancelSMSToVisitor.Enabled = chkActivatePreRegisterCancelVisitor.Checked
    End Sub

    ''' <summary>
    ''' Wired through Handles instead of Init. Inserts the URL text prepared in LocalizePage into
    ''' the host message box at the recorded caret.
    ''' </summary>
    Private Sub lblUrlNote_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblUrlNote.Click
        txtVisitorSignoutSMSToHost.Text = txtVisitorSignoutSMSToHost.Text.Insert(_smsMessagetxtPos, lblUrlNote.Tag.ToString)
        txtVisitorSignoutSMSToHost.SelectionStart = _smsMessagetxtPos + lblUrlNote.Tag.ToString.Length + 2
        txtVisitorSignoutSMSToHost.Focus()
    End Sub

    ''' <summary>
    ''' Records the caret of the box on the newly selected tab, so insertions follow the visible tab
    ''' even when no box has lost focus yet. Any exception, for example when no tab is selected and
    ''' SelectedTab is Nothing, is ignored and the position stays as it was.
    ''' </summary>
    Private Sub TabComfirmMessage_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabComfirmMessage.SelectedIndexChanged
        Try
            Select Case TabComfirmMessage.SelectedTab.Name
                Case tabConfirmMess.Name
                    _smsMessagetxtPos = txtConfirmSMS.SelectionStart
                Case tabReminderMess.Name
                    _smsMessagetxtPos = txtReminderVisitorSMS.SelectionStart
                Case tabConfirmHostSMS.Name
                    _smsMessagetxtPos = txtConfirmHostSMS.SelectionStart
                Case tabReminderHostSMS.Name
                    _smsMessagetxtPos = txtReminderHostSMS.SelectionStart
                Case tabVisitorSignOutSMSToHost.Name
                    _smsMessagetxtPos = txtVisitorSignoutSMSToHost.SelectionStart
                Case tabVisitorSignOutSMSToVisitor.Name
                    _smsMessagetxtPos = txtVisitorSignoutSMSToVisitor.SelectionStart
                Case tabPreRegisterVisitorCancel.Name
                    _smsMessagetxtPos = txtPreRegisterCancelVisitormessagebody.SelectionStart
            End Select
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Checking modern authentication clears basic authentication, whose handler clears this box in
    ''' turn, so only one can stay checked. The tenant, client, secret and scope boxes are editable
    ''' only while it is checked.
    ''' </summary>
    Private Sub chkModernAuthentication_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkModernAuthentication.CheckedChanged
        If chkModernAuthentication.Checked Then
            chkSMSAutentisering.Checked = False
        End If
        txtClientid.Enabled = chkModernAuthentication.Checked
        txtClientSecret.Enabled = chkModernAuthentication.Checked
        txtTenantid.Enabled = chkModernAuthentication.Checked
        txtScope.Enabled = chkModernAuthentication.Checked
    End Sub
#End Region

#Region "SMTP Location Tab Page Class"
    ''' <summary>
    ''' A tab page that gives access to one SMSMessagingControl. SMSLocationControl must be set
    ''' before either method is called; GetMailSetting runs GetSMSSettings, so the control values
    ''' are written back first, and keeps the returned object.
    ''' </summary>
    Public Class SMSLocationTab
        Inherits System.Windows.Forms.TabPage
        Public SMSLocationControl As SMSMessagingControl
        Private _sMSMailSettings As SMSMailSettings
        Public Sub New()
        End Sub
        Public Function GetMailSetting() As SMSMailSettings
            _sMSMailSettings = SMSLocationControl.GetSMSSettings()
            Return _sMSMailSettings
        End Function
        Public Function ValidateSettings() As Boolean
            Return SMSLocationControl.ValidateSettings
        End Function
    End Class
#End Region
End Class
