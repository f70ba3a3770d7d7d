' Confirmation dialog shown before activating prebooked visits, collecting whether to print a
' badge and which one, whether to print wifi and parking badges, and whether to skip notifying the
' host. The constructor stores the visit count before calling Localize, which needs it for
' singular or plural wording, then LoadBadges fills the badge list. Localize enables the wifi and
' parking checkboxes only when that badge exists, prints at registration, has a printer and has
' the matching controls. The Yes handler copies the choices into public fields that the caller
' reads after the dialog closes, while No sets DialogResult.No and closes.
Imports SolveZo.Common
Imports SolveZo.BusinessObjects

Public Class ActivatePrebookedVisitUI

    ' IsPrintBadges indicates if badge will be printed after activation
    Public IsPrintBadges As Boolean = True
    ''' <summary>
    ''' Set from the checkbox states when Yes is clicked, so these defaults only hold until then.
    ''' </summary>
    Public IsWifiPrintBadges As Boolean = True
    Public IsParkingPrintBadges As Boolean = True
    ''' <summary>
    ''' Number of visits being activated; it picks the wording and is inserted into the message
    ''' text.
    ''' </summary>
    Private _listcnt As Integer

    Public Sub New(ByVal listcnt As Integer)

        MyBase.New()

        ' This method is required by the Windows Form Designer.
        Me.InitializeComponent()

        ' Add any constructor code after InitializeComponent() call.
        Me._listcnt = listcnt

        ' Must follow the assignment above, because Localize reads _listcnt.
        Me.Localize()

        Me.LoadBadges()

    End Sub

    Public Sub Localize()

        Dim texts As ManagerStringTable = ManagerApplication.Singleton.Resources.Strings
        Dim bodyText As String = String.Empty

        Me.lblInfoTextHeader.Text = texts.ActivateOnHoldOccasionCommand_UserConfirmHeader

        ' A count of 0 or 1 uses the singular texts; for example 3 uses the plural texts.
        If Me._listcnt <= 1 Then
            Me.chkPrinterSetting.Text = texts.ActivateOnHoldOccasionCommand_UserConfirmPrintSingle
            bodyText = texts.ActivateOnHoldOccasionCommand_UserConfirmSingle
        Else
            Me.chkPrinterSetting.Text = texts.ActivateOnHoldOccasionCommand_UserConfirmPrintMultiple
            bodyText = texts.ActivateOnHoldOccasionCommand_UserConfirmMultiple
        End If
        Me.chkPrintParkingBadge.Text = texts.VisitInfoUI_chkPrintParkingBadge
        Me.chkPrintwifiBadge.Text = texts.VisitInfoUI_chkPrintWifiBadge

        ' WifiBadge
        Dim wifiBadge As Badge = BadgeHandler.GetWifiBadge(ManagerApplication.Singleton.GlobalSettings, String.Empty)
        ' The checkbox is enabled and checked only if all three conditions hold; in any other case
        ' it is disabled and unchecked, so the Yes handler reads False.
        If wifiBadge IsNot Nothing Then
            If BadgeHandler.IsPrintAtRegistration(ManagerApplication.Singleton.LocalSettings, wifiBadge.ID) AndAlso BadgeHandler.HasPrinter(ManagerApplication.Singleton.LocalSettings, wifiBadge.ID) Then
                If BadgeHandler.HasWifiControls(wifiBadge) Then
                    Me.chkPrintwifiBadge.Enabled = True
                    Me.chkPrintwifiBadge.Checked = True
                Else
                    Me.chkPrintwifiBadge.Enabled = False
                    Me.chkPrintwifiBadge.Checked = False
                End If
            Else
                Me.chkPrintwifiBadge.Enabled = False
                Me.chkPrintwifiBadge.Checked = False
            End If
        Else
            Me.chkPrintwifiBadge.Enabled = False
            Me.chkPrintwifiBadge.Checked = False
        End If

        ' Parking Badge 
        Dim parkingBadge As Badge = BadgeHandler.GetParkingBadge(ManagerApplication.Singleton.GlobalSettings, String.Empty)
        ' Parking uses the same three checks as wifi, except that it tests for visible parking
        ' controls.
        If parkingBadge IsNot Nothing Then
            If BadgeHandler.IsPrintAtRegistration(ManagerApplication.Singleton.LocalSettings, parkingBadge.ID) AndAlso BadgeHandler.HasPrinter(ManagerApplication.Singleton.LocalSettings, parkingBadge.ID) Then
                If BadgeHandler.HasParkingBadgeControlsVisible(parkingBadge) Then
                    Me.chkPrintParkingBadge.Enabled = True
                    Me.chkPrintParkingBadge.Checked = True
                Else
                    Me.chkPrintParkingBadge.Enabled = False
                    Me.chkPrintParkingBadge.Checked = False
                End If
            Else
                Me.chkPrintParkingBadge.Enabled = False
                Me.chkPrintParkingBadge.Checked = False
            End If
        Else
            Me.chkPrintParkingBadge.Enabled = False
            Me.chkPrintParkingBadge.Checked = False
        End If

        ' ApplyMacros receives the count as text, for example "3", for the message body.
        Me.lblInfo.Text = texts.ApplyMacros(bodyText, Me._listcnt.ToString)

        Me.btnYes.Text = texts.ButtonYes
        Me.btnNo.Text = texts.ButtonNo
        Me.chkDonotSendNotification.Text = texts.ActivateOnHoldOccasionCommand_Donotsendnotificationtohost
        texts = Nothing

    End Sub

    ''' <summary>
    ''' Defaults to True and is replaced by the checkbox state when Yes is clicked.
    ''' </summary>
    Public Donnotsendnotification As Boolean = True
    Private Sub btnYes_Click(ByVal sender As System.Object, _
                             ByVal e As System.EventArgs) _
                             Handles btnYes.Click

        ' If printing is checked but no badge is selected, IsPrintBadges keeps its current value
        ' and no last-used badge ID is stored.
        If Me.chkPrinterSetting.Checked Then
            If Me.cmbBadge.SelectedItem IsNot Nothing Then
                Me.IsPrintBadges = True
                ' Saves the chosen badge ID in local settings as the last used prebooked print
                ' badge.
                ManagerApplication.Singleton.LocalSettings.RemeberLastOptions.PrebookedPrintLastUsedBadgeID = DirectCast(Me.cmbBadge.SelectedItem, Badge).ID
            End If
        Else
            Me.IsPrintBadges = False
        End If

        If Me.chkDonotSendNotification.Checked Then
            Me.Donnotsendnotification = True
        Else
            Me.Donnotsendnotification = False
        End If

        ' Disabled checkboxes were unchecked in Localize, so these flags are False whenever that
        ' badge cannot be printed.
        Me.IsWifiPrintBadges = Me.chkPrintwifiBadge.Checked
        Me.IsParkingPrintBadges = Me.chkPrintParkingBadge.Checked
        Me.Donnotsendnotification = Me.chkDonotSendNotification.Checked

    End Sub


    Private Sub btnNo_Click(ByVal sender As System.Object, _
                            ByVal e As System.EventArgs) _
                            Handles btnNo.Click

        Me.DialogResult = Windows.Forms.DialogResult.No
        Me.Close()

    End Sub

    Private Sub chkPrinterSetting_CheckedChanged(ByVal sender As System.Object, _
                                                 ByVal e As System.EventArgs) _
                                                 Handles chkPrinterSetting.CheckedChanged

        ' The badge selection panel is shown only while printing is checked.
        Me.pnlPrintSetting.Visible = Me.chkPrinterSetting.Checked

    End Sub

    Private Sub LoadBadges()

        Me.cmbBadge.Items.Clear()

        Dim app As ManagerApplication = ManagerApplication.Singleton

        For Each badge As Badge In app.GlobalSettings.BadgeList
            ' Only visible, active badges that have a printer in the local settings are offered.
            If badge.IsVisible AndAlso badge.IsActive AndAlso BadgeHandler.HasPrinter(app.LocalSettings, badge.ID) Then
                ' Rename internal name into translated text
                If badge.InternalName.Contains("__standard_badge_name") Then
                    ' A badge whose internal name contains a marker gets the translated standard,
                    ' parking or wifi name as its TemplateName.
                    badge.TemplateName = app.Resources.Strings.BadgePrintSettingsUI_StandardPrintBadge
                End If
                If badge.InternalName.Contains("__parking_badge_name") Then
                    badge.TemplateName = app.Resources.Strings.BadgePrintSettingsUI_ParkingPrintBadge
                End If
                If badge.InternalName.Contains("__wifi_badge_name") Then
                    badge.TemplateName = app.Resources.Strings.BadgePrintSettingsUI_WifiPrintBadge
                End If

                Me.cmbBadge.Items.Add(badge)
            End If
        Next

        app = Nothing

        ' Selects the first badge when any exist; with an empty list nothing is selected, so Yes
        ' stores no badge ID.
        If Me.cmbBadge.Items.Count <> 0 Then
            Me.cmbBadge.SelectedIndex = 0
        End If

    End Sub

End Class
