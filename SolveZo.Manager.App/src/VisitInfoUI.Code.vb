Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices
Imports SolveZo.Common

Partial Public Class VisitInfoUI

    ''' <summary>
    ''' Shows a visit: who, with whom, where and when, its user-defined values, and the checked
    ''' details the user may change and save.
    ''' </summary>
    Public Overloads Sub Show(ByVal owner As IWin32Window, ByVal visit As VisitOccasion)
        _visitoccasion = visit
        _globalSettings = ManagerApplication.Singleton.GlobalSettings
        Localize()
        ShowVisit()
        MyBase.Show(owner)
    End Sub

    Public Sub Localize() Implements Alnovik.ApplicationFramework.ILocalizable.Localize
        With ManagerApplication.Singleton.Resources.Strings
            lblHost.Text = .VisitInfoUI_lblHost
            lblTime.Text = .VisitInfoUI_lblTime
            chkPrintParkingBadge.Text = .VisitInfoUI_chkPrintParkingBadge
            chkPrintwifiBadge.Text = .VisitInfoUI_chkPrintWifiBadge
            chkMaxEndDate.Text = .SignInUI_chkMaxEndDate
            chkHideVisitor.Text = .SignInUI_chkHideVisitor
            btnSave.Text = .ButtonSave
            btnCancel.Text = .ButtonCancel
        End With
    End Sub

    Private Sub ShowVisit()
        Dim vo As VisitOccasion = _visitoccasion
        lblVisitor.Text = vo.Visitor.FullName
        txtVisitorName.Text = vo.Visitor.FullName
        txtVisitorCompany.Text = vo.Visitor.Company
        txtHostName.Text = vo.Host.FullName
        txtHostDepartment.Text = vo.Host.Department
        txtHostLocation.Text = vo.Host.Location
        txtHostTelephone.Text = vo.Host.PhoneNumber
        txtHostEmail.Text = vo.Host.Email
        txtHostCellphone.Text = vo.Host.CellPhone
        txtGroupname.Text = vo.GroupName
        lblTimeIn.Text = vo.LoginTime.ToFormatString(True)
        lblTimeOutt.Text = vo.LogoutTime.ToFormatString(True)
        lblValidTime.Text = vo.ValidToTime.ToFormatString(True)
        ' A new valid-to or sign-in time starts from the visit's own.
        If vo.ValidToTime.HasValue Then
            dtpNewDate.Value = vo.ValidToTime.Value
            dtpNewTime.Value = vo.ValidToTime.Value
        End If
        If vo.LoginTime.HasValue Then
            dtpCreateDate.Value = vo.LoginTime.Value
            dtpCreateTime.Value = vo.LoginTime.Value
        End If
        lblSourceInName.Text = vo.CheckInSource.FullUserName
        lblSourceOutName.Text = vo.CheckOutSource.FullUserName
        lblSourceInComputer.Text = vo.CheckInSource.ComputerName
        lblSourceInTime.Text = vo.CheckInSource.ActionTime.ToFormatString(True)
        lblSourceOutComputer.Text = vo.CheckOutSource.ComputerName
        lblSourceOutTime.Text = vo.CheckOutSource.ActionTime.ToFormatString(True)
        imgVisitor.Image = If(vo.ImageSnapshot, vo.Visitor.VisitorImage)
        chkHideVisitor.Checked = vo.DontShowAtWeb
        cmbLocation.Items.Clear()
        For Each loc As Location In ManagerApplication.Singleton.AllowedLocationList
            cmbLocation.Items.Add(loc)
            If loc.ID.Number = vo.Location.ID.Number Then cmbLocation.SelectedItem = loc
        Next
        Dim udfSettings As UserDefinedFieldSettings = _globalSettings.UserDefinedFields
        Dim index As Integer = 0
        For Each field As UserDefinedField In udfSettings.GetAllActiveFields()
            If index > 5 Then Exit For
            GetUserFieldControl(index).Init(field, vo.Location.ID.Number)
            GetUserFieldControl(index).Text = vo.UDFValues.GetValueString(field)
            GetUserFieldLabel(index).Text = field.Name
            index += 1
        Next
        For i As Integer = index To 5
            GetUserFieldControl(i).Visible = False
            GetUserFieldLabel(i).Visible = False
        Next
        lnkCheckOut.Enabled = Not vo.LogoutTime.HasValue
        ' The badges offered for printing: visible, active and with a printer, as on activation.
        cmbBadge.Items.Clear()
        For Each badge As Badge In _globalSettings.BadgeList
            If badge.IsVisible AndAlso badge.IsActive AndAlso BadgeHandler.HasPrinter(ManagerApplication.Singleton.LocalSettings, badge.ID) Then cmbBadge.Items.Add(badge)
        Next
        If cmbBadge.Items.Count <> 0 Then cmbBadge.SelectedIndex = 0
        For Each chk As CheckBox In EditChecks()
            chk.Checked = False
        Next
        SynchControls()
        btnSave.Enabled = False
    End Sub

    Private Function GetUserFieldControl(ByVal index As Integer) As UserDefinedFieldControl
        Return {udfValueA, udfValueB, udfValueC, udfValueD, udfValueE, udfValueF}(index)
    End Function

    Private Function GetUserFieldLabel(ByVal index As Integer) As Label
        Return {lblUdfA, lblUdfB, lblUdfC, lblUdfD, lblUdfE, lblUdfF}(index)
    End Function

    ''' <summary>
    ''' The boxes that make a detail editable.
    ''' </summary>
    Private Function EditChecks() As CheckBox()
        Return {chkVisitorName, chkCompanyName, chkHostName, chkHostDepartment, chkHostLocation, chkHostTelephone, chkHostEmail,
                chkHostCellPhone, ChkGroupname, chkLocation, chkNewDateAndTime, ChkCreateDateTime, chkUDFDataTextValue1,
                chkUDFDataTextValue2, chkUDFDataTextValue3, chkUDFDataListValue1, chkUDFDataListValue2, chkUDFDataListValue3}
    End Function

    ''' <summary>
    ''' A detail can be edited only while its box is checked.
    ''' </summary>
    Private Sub SynchControls()
        txtVisitorName.Enabled = chkVisitorName.Checked
        txtVisitorCompany.Enabled = chkCompanyName.Checked
        txtHostName.Enabled = chkHostName.Checked
        txtHostDepartment.Enabled = chkHostDepartment.Checked
        txtHostLocation.Enabled = chkHostLocation.Checked
        txtHostTelephone.Enabled = chkHostTelephone.Checked
        txtHostEmail.Enabled = chkHostEmail.Checked
        txtHostCellphone.Enabled = chkHostCellPhone.Checked
        txtGroupname.Enabled = ChkGroupname.Checked
        cmbLocation.Enabled = chkLocation.Checked
        dtpNewDate.Enabled = chkNewDateAndTime.Checked
        dtpNewTime.Enabled = chkNewDateAndTime.Checked
        dtpCreateDate.Enabled = ChkCreateDateTime.Checked
        dtpCreateTime.Enabled = ChkCreateDateTime.Checked
        Dim anyUdf As Boolean = chkUDFDataTextValue1.Checked OrElse chkUDFDataTextValue2.Checked OrElse chkUDFDataTextValue3.Checked OrElse
            chkUDFDataListValue1.Checked OrElse chkUDFDataListValue2.Checked OrElse chkUDFDataListValue3.Checked
        For i As Integer = 0 To 5
            GetUserFieldControl(i).Enabled = anyUdf
        Next
    End Sub

    Private Sub EditCheck_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkVisitorName.CheckedChanged, chkCompanyName.CheckedChanged,
        chkHostName.CheckedChanged, chkHostDepartment.CheckedChanged, chkHostLocation.CheckedChanged, chkHostTelephone.CheckedChanged,
        chkHostEmail.CheckedChanged, chkHostCellPhone.CheckedChanged, ChkGroupname.CheckedChanged, chkLocation.CheckedChanged,
        chkNewDateAndTime.CheckedChanged, ChkCreateDateTime.CheckedChanged, chkUDFDataTextValue1.CheckedChanged, chkUDFDataTextValue2.CheckedChanged,
        chkUDFDataTextValue3.CheckedChanged, chkUDFDataListValue1.CheckedChanged, chkUDFDataListValue2.CheckedChanged, chkUDFDataListValue3.CheckedChanged,
        chkMaxEndDate.CheckedChanged, chkPrintVisitorBadge.CheckedChanged
        SynchControls()
        btnSave.Enabled = True
    End Sub

    Private Sub Value_Changed(ByVal sender As Object, ByVal e As EventArgs) Handles dtpNewDate.ValueChanged, dtpNewTime.ValueChanged,
        udfValueA.SelectedIndexChanged, udfValueB.SelectedIndexChanged, udfValueC.SelectedIndexChanged, udfValueD.SelectedIndexChanged,
        udfValueE.SelectedIndexChanged, udfValueF.SelectedIndexChanged
        btnSave.Enabled = True
    End Sub

    Private Sub cmbLocation_Format(ByVal sender As Object, ByVal e As ListControlConvertEventArgs) Handles cmbLocation.Format
        If TypeOf e.ListItem Is Location Then e.Value = DirectCast(e.ListItem, Location).LocationName
    End Sub

    ''' <summary>
    ''' Writes the checked details into the visit and saves it.
    ''' </summary>
    Public Sub SaveVisit()
        Dim vo As VisitOccasion = _visitoccasion
        If chkVisitorName.Checked Then vo.Visitor.FullName = txtVisitorName.Text.Trim
        If chkCompanyName.Checked Then vo.Visitor.Company = txtVisitorCompany.Text.Trim
        If chkHostName.Checked Then
            Dim name As String = txtHostName.Text.Trim.ToLower
            Dim h As Host = ManagerApplication.Singleton.Lists.GetHostList(False, Nothing).FirstOrDefault(Function(x) x.FullName.Trim.ToLower = name)
            If h IsNot Nothing Then vo.Host = h
        End If
        If chkHostDepartment.Checked Then vo.Host.Department = txtHostDepartment.Text.Trim
        If chkHostLocation.Checked Then vo.Host.Location = txtHostLocation.Text.Trim
        If chkHostTelephone.Checked Then vo.Host.PhoneNumber = txtHostTelephone.Text.Trim
        If chkHostEmail.Checked Then vo.Host.Email = txtHostEmail.Text.Trim
        If chkHostCellPhone.Checked Then vo.Host.CellPhone = txtHostCellphone.Text.Trim
        If ChkGroupname.Checked Then vo.GroupName = txtGroupname.Text.Trim
        If chkLocation.Checked AndAlso cmbLocation.SelectedItem IsNot Nothing Then vo.Location = DirectCast(cmbLocation.SelectedItem, Location)
        If chkNewDateAndTime.Checked Then vo.ValidToTime.Value = ValidDateManager.ConcatDateTime(dtpNewDate.Value, dtpNewTime.Value.TimeOfDay)
        If ChkCreateDateTime.Checked Then vo.LoginTime.Value = ValidDateManager.ConcatDateTime(dtpCreateDate.Value, dtpCreateTime.Value.TimeOfDay)
        If chkMaxEndDate.Checked Then vo.ValidToTime.Value = Date.Today.AddYears(_globalSettings.DefaultMaxEndDate)
        vo.DontShowAtWeb = chkHideVisitor.Checked
        For i As Integer = 0 To 5
            Dim control As UserDefinedFieldControl = GetUserFieldControl(i)
            If control.Visible AndAlso control.Enabled AndAlso control.Field IsNot Nothing Then
                vo.UDFValues.SetValue(_globalSettings.UserDefinedFields, control.Field, control.SelectedUserDefinedData())
            End If
        Next
        Dim svc As New BsOccasionSave(vo, False)
        svc.Execute()
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSave.Click
        SaveVisit()
        If chkPrintVisitorBadge.Checked Then PrintBadge()
        Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        Close()
    End Sub

    Private Sub PrintBadge()
        Dim app As ManagerApplication = ManagerApplication.Singleton
        Dim badge As Badge = BadgeHandler.GetStandardBadge(app.GlobalSettings, app.LocalSettings, If(TryCast(cmbBadge.SelectedItem, Badge)?.ID, ""))
        app.Commands.PrintBadge.Execute(Me, New List(Of VisitOccasion) From {_visitoccasion}, badge, True)
    End Sub

    Private Sub lnkPrintBadge_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles lnkPrintBadge.LinkClicked
        PrintBadge()
    End Sub

    Private Sub lnkCheckOut_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles lnkCheckOut.LinkClicked
        Dim list As New VisitOccasion.List From {_visitoccasion}
        ManagerApplication.Singleton.Commands.CheckOut.Execute(Me, list, VisitOccasion.SourceType.Panel, ManagerApplication.Singleton.LocalUserSettings.CheckOutDailogOpen, "SolveZo")
        Close()
    End Sub

    Private Sub lnkEditVisitorDetail_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles lnkEditVisitorDetail.LinkClicked
        ManagerApplication.Singleton.Commands.EditVisitor.Execute(Me, _visitoccasion.Visitor)
        ShowVisit()
    End Sub

    Private Sub lnkShowDetails_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles lnkShowDetails.LinkClicked
        _detailsVisible = Not _detailsVisible
        pnlDetails.Visible = _detailsVisible
    End Sub

    Private Sub lnkSurveyHistory_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles lnkSurveyHistory.LinkClicked
        _surveyHistoryVisible = Not _surveyHistoryVisible
        pnlSurveyHistory.Visible = _surveyHistoryVisible
    End Sub

End Class
