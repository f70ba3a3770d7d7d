Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices
Imports SolveZo.Common
Imports Alnovik.BusinessServices

''' <summary>
''' The sign-in page: the operator types a visitor's details and signs the visitor in. The prebook
''' page (SignInOnHoldUI) inherits it and books the visit for later instead.
''' </summary>
Partial Public Class SignInUI

    ''' <summary>
    ''' Page provider.
    ''' </summary>
    Public Shared Provider As New GenericSingletonPageProvider(Of SignInUI)

    Public Enum PageTypes
        SignIn
        Prebook
    End Enum

    Private components As System.ComponentModel.IContainer
    Friend WithEvents btnSignIn As Alnovik.ApplicationFramework.VisualButton
    Friend WithEvents hdrTop As SolveZo.Manager.App.PageHeader
    Friend WithEvents lblHostInfo As System.Windows.Forms.Label
    Friend WithEvents pnlUDF As System.Windows.Forms.Panel
    Friend WithEvents txtVisitorName As SolveZo.Common.VisitorNameTextBoxDT
    Friend WithEvents txtVisitorCompany As Alnovik.ApplicationFramework.AutoCompleteTextBox
    Friend WithEvents txtHostName As SolveZo.Common.HostNameTextboxDT
    Friend WithEvents lblVisitorName As System.Windows.Forms.Label
    Friend WithEvents lblVisitorCompany As System.Windows.Forms.Label
    Friend WithEvents lblVisitorHost As System.Windows.Forms.Label
    Friend WithEvents udfValueF As SolveZo.Common.UserDefinedFieldControl
    Friend WithEvents udfValueE As SolveZo.Common.UserDefinedFieldControl
    Friend WithEvents udfValueD As SolveZo.Common.UserDefinedFieldControl
    Friend WithEvents lblUdfF As System.Windows.Forms.Label
    Friend WithEvents lblUdfE As System.Windows.Forms.Label
    Friend WithEvents lblUdfD As System.Windows.Forms.Label
    Friend WithEvents udfValueC As SolveZo.Common.UserDefinedFieldControl
    Friend WithEvents udfValueB As SolveZo.Common.UserDefinedFieldControl
    Friend WithEvents udfValueA As SolveZo.Common.UserDefinedFieldControl
    Friend WithEvents lblUdfC As System.Windows.Forms.Label
    Friend WithEvents lblUdfB As System.Windows.Forms.Label
    Friend WithEvents lblUdfA As System.Windows.Forms.Label
    Friend WithEvents camDirectShow As Alnovik.ApplicationFramework.WebCamDirectShow
    Friend WithEvents camView As Alnovik.ApplicationFramework.WebCamView2
    Friend WithEvents chkMultiLogin As System.Windows.Forms.CheckBox
    Friend WithEvents chkContactInfo As System.Windows.Forms.CheckBox
    Friend WithEvents pnlVisitorInfo As Alnovik.ApplicationFramework.VisualPanel
    Friend WithEvents txtCarRegistraionNo As System.Windows.Forms.TextBox
    Friend WithEvents lblCarRegistraionNo As System.Windows.Forms.Label
    Friend WithEvents txtCitizenship As System.Windows.Forms.TextBox
    Friend WithEvents lblCitizenship As System.Windows.Forms.Label
    Friend WithEvents txtVisitorIDNumber As System.Windows.Forms.TextBox
    Friend WithEvents lblIDNumber As System.Windows.Forms.Label
    Friend WithEvents cmbLocation As System.Windows.Forms.ComboBox
    Friend WithEvents lblLocation As System.Windows.Forms.Label
    Friend WithEvents cmbDepartment As System.Windows.Forms.ComboBox
    Friend WithEvents txtDescription As System.Windows.Forms.TextBox
    Friend WithEvents txtCellphone As System.Windows.Forms.TextBox
    Friend WithEvents lblCellphone As System.Windows.Forms.Label
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents txtTelephone As System.Windows.Forms.TextBox
    Friend WithEvents lblTelephone As System.Windows.Forms.Label
    Friend WithEvents lblDescription As System.Windows.Forms.Label
    Friend WithEvents lblDepartment As System.Windows.Forms.Label
    Friend WithEvents lblEmail As System.Windows.Forms.Label
    Friend WithEvents chkPrinterSetting As System.Windows.Forms.CheckBox
    Friend WithEvents cmbBadge As System.Windows.Forms.ComboBox
    Friend WithEvents pnlPrintSetting As Alnovik.ApplicationFramework.VisualPanel
    Friend WithEvents chkRememberSetting As System.Windows.Forms.CheckBox
    Friend WithEvents lblBadge As System.Windows.Forms.Label
    Friend WithEvents chkHideVisitor As System.Windows.Forms.CheckBox
    Friend WithEvents camSelected As Camera_NET.CameraControl
    Friend WithEvents pnlValidtime As Alnovik.ApplicationFramework.VisualPanel
    Friend WithEvents dtpValidDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpValidTime As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblValidity As System.Windows.Forms.Label
    Friend WithEvents chkMaxEndDate As System.Windows.Forms.CheckBox
    Friend WithEvents imgBoxVisitor As SolveZo.Manager.App.ImageBox
    Friend WithEvents chkDonotSendNotification As System.Windows.Forms.CheckBox
    Friend WithEvents lblIDNumberIsExist As System.Windows.Forms.Label
    Friend WithEvents lblMessageVisitorSuccessfullySignedInPrebooked As System.Windows.Forms.Label
    Friend WithEvents pnlAccessGroupVisitor As Alnovik.ApplicationFramework.VisualPanel
    Friend WithEvents cmbAccessGroupVisitor As System.Windows.Forms.ComboBox
    Friend WithEvents lblAccessgroupVisitor As System.Windows.Forms.Label

    ''' <summary>
    ''' Set while the next visitor of the same group is signed in with the same host and company.
    ''' </summary>
    Protected IsMultiple As Boolean
    Protected _isPrintoutOptionChanged As Boolean
    Protected _initialized As Boolean

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Protected Overridable Function PageType() As PageTypes
        Return PageTypes.SignIn
    End Function

    Private Sub SignInUI_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim app As ManagerApplication = ManagerApplication.Singleton
        If PageType() = PageTypes.SignIn Then
            hdrTop.InfoImage = My.Resources.w8_role_signin
        End If
        ' The stand-in camera finds no device, so the picture box takes the photo.
        camDirectShow.Visible = False
        camView.Visible = False
        camSelected.Visible = False
        pnlValidtime.Visible = app.GlobalSettings.ForceManualLogOut
        pnlAccessGroupVisitor.Visible = False
        lblIDNumberIsExist.Visible = False
        lblMessageVisitorSuccessfullySignedInPrebooked.Visible = False
        InitUserDefinedFields()
        LoadBadges()
        ApplyRemeberLastOption()
        ApplyValidDate()
        _initialized = True
    End Sub

    Public Overrides Sub Activated()
        MyBase.Activated()
        LocalizeHeader()
        txtVisitorName.Focus()
    End Sub

    Public Overridable Sub LocalizeHeader()
        hdrTop.InfoHeaderText = ManagerApplication.Singleton.Resources.Strings.MainUI_lnkSignIn
    End Sub

    Protected Overrides Sub LocalizePage(ByVal strings As ManagerStringTable)
        lblVisitorName.Text = strings.SignInUI_lblVisitorName
        lblVisitorCompany.Text = strings.SignInUI_lblVisitorCompany
        lblVisitorHost.Text = strings.SignInUI_lblVisitorHost
        lblTelephone.Text = strings.SignInUI_lblTelephone
        lblCellphone.Text = strings.SignInUI_lblCellPhone
        lblEmail.Text = strings.SignInUI_lblEmail
        lblDescription.Text = strings.SignInUI_lblDescription
        lblDepartment.Text = strings.SignInUI_lblDepartment
        lblLocation.Text = strings.SignInUI_lblLocation
        lblValidity.Text = strings.SignInUI_lblValidity
        chkMaxEndDate.Text = strings.SignInUI_chkMaxEndDate
        chkMultiLogin.Text = strings.SignInUI_chkMultiLogin
        chkHideVisitor.Text = strings.SignInUI_chkHideVisitor
        chkDonotSendNotification.Text = strings.SignInUI_chkDonotSendNotification
        btnSignIn.Text = strings.MainUI_lnkSignIn
        LocalizeHeader()
    End Sub

#Region " User-defined fields "

    Private Sub InitUserDefinedFields()
        Dim udfSettings As UserDefinedFieldSettings = ManagerApplication.Singleton.GlobalSettings.UserDefinedFields
        Dim allFields As List(Of UserDefinedField) = udfSettings.GetAllFields(False)
        For i As Integer = 0 To 5
            GetUserFieldControl(i).Visible = False
            GetUserFieldLabel(i).Visible = False
        Next

        Dim index As Integer = 0
        For Each id As String In udfSettings.FieldOrderIDList
            For Each field As UserDefinedField In allFields
                If field.Active AndAlso field.ID.ToLower = id.ToLower AndAlso index < 6 Then
                    Dim control As UserDefinedFieldControl = GetUserFieldControl(index)
                    control.Init(field, ManagerApplication.Singleton.SelectedLocationID)
                    control.Visible = True
                    GetUserFieldLabel(index).Text = field.Name
                    GetUserFieldLabel(index).Visible = True
                    index += 1
                    Exit For
                End If
            Next
        Next
    End Sub

    Private Function GetUserFieldControl(ByVal index As Integer) As UserDefinedFieldControl
        Return {udfValueA, udfValueB, udfValueC, udfValueD, udfValueE, udfValueF}(index)
    End Function

    Private Function GetUserFieldLabel(ByVal index As Integer) As Label
        Return {lblUdfA, lblUdfB, lblUdfC, lblUdfD, lblUdfE, lblUdfF}(index)
    End Function

    ''' <summary>
    ''' Empties the user-defined fields when clear is True.
    ''' </summary>
    Protected Sub ClearTextUDF(ByVal clear As Boolean)
        If Not clear Then Return
        For i As Integer = 0 To 5
            GetUserFieldControl(i).Text = String.Empty
        Next
    End Sub

#End Region

#Region " Options "

    Private Sub LoadBadges()
        cmbBadge.Items.Clear()
        With ManagerApplication.Singleton
            cmbBadge.Items.Add(Badge.GetDoNotPrintBadge(.Resources.Strings.BadgePrintSettingsUI_DoNotPrintBadge))
            For Each b As Badge In .GlobalSettings.BadgeList
                If b.IsVisible AndAlso b.IsActive AndAlso BadgeHandler.HasPrinter(.LocalSettings, b.ID) Then
                    cmbBadge.Items.Add(b)
                End If
            Next
        End With
        If cmbBadge.Items.Count > 0 Then cmbBadge.SelectedIndex = 0
    End Sub

    Public Overridable Sub ApplyValidDate()
        Try
            ValidDateManager.ApplyVaildDate(ManagerApplication.Singleton.GlobalSettings, dtpValidDate, dtpValidTime)
        Catch ex As Exception
        End Try
    End Sub

    Protected Overridable Sub ApplyRemeberLastOption()
        With ManagerApplication.Singleton.LocalSettings.RemeberLastOptions
            chkPrinterSetting.Checked = .UsePrintoutOptionVisible
            pnlPrintSetting.Visible = chkPrinterSetting.Visible AndAlso .UsePrintoutOptionVisible
            chkRememberSetting.Checked = .UseRemeberLastOptionSignIn
        End With
        If _initialized Then
            _isPrintoutOptionChanged = True
        End If
    End Sub

    Protected Overridable Sub UpdateRemberContaktInfo()
        pnlVisitorInfo.Visible = chkContactInfo.Checked
    End Sub

    Protected Overridable Sub SaveRemberLastOptions()
        Dim s As New BsLocalSettingsSave(ManagerApplication.Singleton.LocalSettings)
        s.Execute()
    End Sub

    Private Sub chkPrinterSetting_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPrinterSetting.CheckedChanged
        If Not _initialized Then Return
        ManagerApplication.Singleton.LocalSettings.RemeberLastOptions.UsePrintoutOptionVisible = chkPrinterSetting.Checked
        ApplyRemeberLastOption()
    End Sub

    Private Sub chkRememberSetting_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkRememberSetting.CheckedChanged
        If Not _initialized Then Return
        ManagerApplication.Singleton.LocalSettings.RemeberLastOptions.UseRemeberLastOptionSignIn = chkRememberSetting.Checked
        ApplyRemeberLastOption()
    End Sub

    Private Sub chkContactInfo_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkContactInfo.CheckedChanged
        If Not _initialized Then Return
        UpdateRemberContaktInfo()
    End Sub

#End Region

#Region " Sign in "

    Private Function ValidateMe() As Boolean
        Dim res As ManagerResources = ManagerApplication.Singleton.Resources
        If txtVisitorName.Text.Trim = String.Empty Then
            txtVisitorName.Focus()
            Return False
        End If
        If pnlValidtime.Visible AndAlso Not chkMaxEndDate.Checked AndAlso
            ValidDateManager.ConcatDateTime(dtpValidDate.Value, dtpValidTime.Value.TimeOfDay) < DateTime.Now Then
            res.ShowMessage(res.Strings.ApplyMacros(res.Strings.SignInUI_msgTextValidToTime, ""), res.Strings.SignInUI_msgHeaderValidToTime)
            dtpValidTime.Focus()
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Copies what the page shows into the request.
    ''' </summary>
    Public Overridable Sub PopulateRequest(ByVal request As BsApplicationCheckin.CheckinRequest)
        Dim app As ManagerApplication = ManagerApplication.Singleton
        request.SourceType = VisitOccasion.SourceType.EnterByAdmin
        request.NewVisitorName = txtVisitorName.Text.Trim
        request.NewVisitorCompany = txtVisitorCompany.Text.Trim
        request.NewHostName = txtHostName.Text.Trim
        For Each h As Host In app.Lists.GetHostList(True, Nothing)
            If h.FullName.Trim.ToLower = request.NewHostName.ToLower Then request.Host = h
        Next
        request.NewVisitorIDNumber = txtVisitorIDNumber.Text
        request.NewVisitorEmail = txtEmail.Text
        request.NewVisitorPhone = txtTelephone.Text
        request.NewVisitorCellphone = txtCellphone.Text
        request.NewDepartment = cmbDepartment.Text
        request.NewVisitorLocation = cmbLocation.Text
        request.NewVisitorDescription = txtDescription.Text
        request.NewVisitorCitizenShip = txtCitizenship.Text
        request.NewVisitorCarRegistrationNo = txtCarRegistraionNo.Text
        request.ImageSnapshot = imgBoxVisitor.Image
        request.IsVisitorSingInByAdmin = True
        If app.GlobalSettings.ForceManualLogOut Then
            request.IsVisitorLongTimeLogOn = True
            If chkMaxEndDate.Checked Then
                request.VisitorValidToTime.Value = Date.Today.AddYears(app.GlobalSettings.DefaultMaxEndDate)
            Else
                request.VisitorValidToTime.Value = ValidDateManager.ConcatDateTime(dtpValidDate.Value, dtpValidTime.Value.TimeOfDay)
            End If
        End If
        Dim udfSettings As UserDefinedFieldSettings = app.GlobalSettings.UserDefinedFields
        For i As Integer = 0 To 5
            Dim control As UserDefinedFieldControl = GetUserFieldControl(i)
            If control.Field IsNot Nothing Then
                request.UDFValues.SetValue(udfSettings, control.Field, control.SelectedUserDefinedData())
            End If
        Next
        request.LocationID = app.SelectedLocationID
        request.CreatedBy = app.SelectedUser
        request.LocalSettings = app.LocalSettings
        request.GlobalSettings = app.GlobalSettings
        If chkDonotSendNotification.Visible Then request.IsSendNotificationToHost = Not chkDonotSendNotification.Checked
        If chkPrinterSetting.Visible AndAlso chkPrinterSetting.Checked AndAlso cmbBadge.SelectedItem IsNot Nothing Then
            request.IsPrintOutOption = True
            request.BadgeID = DirectCast(cmbBadge.SelectedItem, Badge).ID
        End If
        If chkRememberSetting.Visible Then request.RememberLastSetting = chkRememberSetting.Checked
    End Sub

    ''' <summary>
    ''' Signs the visitor in, or books the visit on the prebook page, and tells the host.
    ''' </summary>
    Public Function SignIn() As VisitOccasion
        If Not ValidateMe() Then Return Nothing
        Dim request As New BsApplicationCheckin.CheckinRequest
        PopulateRequest(request)
        Dim checkin As New BsApplicationCheckin(request)
        Dim session As New ServiceSession
        session.ExecuteService(checkin)
        Dim vo As VisitOccasion = checkin.SavedOccasion
        CommandManagerBase.WriteUserLog(If(request.IsOnHoldRequest, UserLog.UserLogActions.Prebook, UserLog.UserLogActions.SignIn), {vo})
        Dim cmds As SolveZoCommandManager = ManagerApplication.Singleton.Commands
        If PageType() = PageTypes.SignIn AndAlso cmbBadge.SelectedItem IsNot Nothing AndAlso
            DirectCast(cmbBadge.SelectedItem, Badge).BadgeType <> BatchPrintSettings.BadgeTypes.DoNotPrint Then
            Try
                cmds.PrintBadge.Execute(Me, vo, DirectCast(cmbBadge.SelectedItem, Badge), False)
            Catch ex As Exception
                LogEvent.AddEventLog("SignInUI:PrintBadge", ex.Message, "SolveZo", EventLogEntryType.Information, 0)
            End Try
        End If
        If request.IsSendNotificationToHost Then
            cmds.SendHostMail.Execute(Me, vo)
            cmds.SendHostSMS.Execute(Me, vo)
        End If
        DoAfterExcute()
        Return vo
    End Function

    ''' <summary>
    ''' Empties the page for the next visitor.
    ''' </summary>
    Protected Overridable Sub DoAfterExcute()
        For Each t As TextBox In {txtVisitorIDNumber, txtEmail, txtTelephone, txtCellphone, txtDescription, txtCitizenship, txtCarRegistraionNo}
            t.Text = String.Empty
        Next
        txtVisitorName.Text = String.Empty
        cmbDepartment.Text = String.Empty
        cmbLocation.Text = String.Empty
        imgBoxVisitor.Image = Nothing
        If chkMultiLogin.Checked Then
            IsMultiple = True
        Else
            txtHostName.Text = String.Empty
            txtVisitorCompany.Text = String.Empty
            chkHideVisitor.Checked = False
        End If
        ClearTextUDF(Not chkMultiLogin.Checked)
        If _isPrintoutOptionChanged Then
            SaveRemberLastOptions()
            _isPrintoutOptionChanged = False
        End If
        txtVisitorName.Focus()
    End Sub

    Private Sub btnSignIn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSignIn.Click
        SignIn()
    End Sub

#End Region

End Class
