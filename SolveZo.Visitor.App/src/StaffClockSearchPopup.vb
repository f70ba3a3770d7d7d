' Shows a popup over the staff clock search screen with check-in, check-out and details actions
' for one host. ShowMe must run first. It stores the host and the parent search UI, applies the
' language texts, and looks up the host's last occasion to decide whether check-out is allowed. It
' then hides the parent's list and shows itself. Each click raises an event carrying the stored
' host. Check-in and check-out then return to the parent view, while details leaves the popup
' open.
Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices
Imports Alnovik.BusinessServices

Public Class StaffClockSearchPopup

    Public Event CheckIn(ByVal host As Host)
    Public Event CheckOut(ByVal host As Host)
    Public Event ShowStaffDetails(ByVal host As Host)

    Dim _staffClockSearchUI As StaffClockSearchUI
    Dim _host As Host = Nothing
    ''' <summary>
    ''' Set by ShowMe: True only when the lookup returned an occasion for the host.
    ''' </summary>
    Dim _checkoutEnable As Boolean = False

    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        'Attach event handlers
        AddHandler pnlCheckIn.Click, AddressOf btnCheckIn_Click
        ' The panel, picture box and label of each tile share one handler, so a click anywhere on
        ' the tile acts.
        AddHandler pbCheckIn.Click, AddressOf btnCheckIn_Click
        AddHandler lblCheckIn.Click, AddressOf btnCheckIn_Click

        AddHandler pnlCheckOut.Click, AddressOf btnCheckOut_Click
        AddHandler pbCheckout.Click, AddressOf btnCheckOut_Click
        AddHandler lblCheckout.Click, AddressOf btnCheckOut_Click

        AddHandler pbNavigateBack.Click, AddressOf pbNavigateBack_Click

        AddHandler pnlStaffDetails.Click, AddressOf btnDetails_Click
        AddHandler pbStaffDetails.Click, AddressOf btnDetails_Click
        AddHandler lblStaffDetails.Click, AddressOf btnDetails_Click
    End Sub

    Public Sub SetLanguage(langauge As VisitorLanguage)
        lblCheckIn.Text = langauge.GetElementValue("CheckIn")
        lblCheckout.Text = langauge.GetElementValue("CheckOut")
        lblStaffDetails.Text = langauge.GetElementValue("ElemId_DetailsButton")

        SolveZo.Common.Helper.CenterInForm(lblCheckIn, pnlCheckIn.ClientSize)
        SolveZo.Common.Helper.CenterInForm(lblCheckout, pnlCheckOut.ClientSize)
        SolveZo.Common.Helper.CenterInForm(lblStaffDetails, pnlStaffDetails.ClientSize)
    End Sub

    Sub ShowMe(ByVal langauge As VisitorLanguage, ByVal host As Host, ByVal staffClockSearchUI As StaffClockSearchUI)
        _host = host
        _staffClockSearchUI = staffClockSearchUI
        SetLanguage(langauge)
        lblHostName.Text = host.FullName

        'Populate _checkoutEnable with found one
        Dim service As New ServiceSession
        ' Fetches the host's last occasion by ID number, using the global user-defined fields; a
        ' Nothing result means there is nothing to check out.
        Dim bsOccasionGetLastByHostID As New BsOccasionGetLastByHostID(host.ID.Number, VisitorApplication.Singleton.GlobalSettings.UserDefinedFields)
        service.ExecuteService(bsOccasionGetLastByHostID)
        Dim occasion As VisitOccasion = bsOccasionGetLastByHostID.Result

        _checkoutEnable = Not occasion Is Nothing

        If Not _checkoutEnable Then
            ' Gray shows check-out as unavailable, and btnCheckOut_Click ignores the click.
            lblCheckout.ForeColor = Color.Gray
        Else
            lblCheckout.ForeColor = Color.White
        End If

        ' NavigateBack makes these two parent controls visible again.
        _staffClockSearchUI.pnlContainer.Visible = False
        _staffClockSearchUI.lblPressNameToSignIn.Visible = False

        Me.Visible = True
        Me.BringToFront()
    End Sub

    Private Sub btnCheckIn_Click(sender As Object, e As EventArgs)
        RaiseEvent CheckIn(_host)
        NavigateBack()
    End Sub

    Private Sub btnCheckOut_Click(sender As Object, e As EventArgs)
        ' When check-out is unavailable, no event is raised and the popup stays open.
        If _checkoutEnable Then
            RaiseEvent CheckOut(_host)
            NavigateBack()
        End If
    End Sub

    Private Sub pbNavigateBack_Click(sender As Object, e As EventArgs)
        NavigateBack()
    End Sub

    Private Sub NavigateBack()
        _staffClockSearchUI.pnlContainer.Visible = True
        _staffClockSearchUI.lblPressNameToSignIn.Visible = True
        _staffClockSearchUI.SetFirstChar()
        Me.Visible = False
    End Sub

    Private Sub btnDetails_Click(sender As Object, e As EventArgs)
        ' Unlike check-in and check-out, this does not navigate back, so the popup stays visible.
        RaiseEvent ShowStaffDetails(_host)
    End Sub

End Class
