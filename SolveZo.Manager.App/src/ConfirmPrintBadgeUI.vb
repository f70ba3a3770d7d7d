' Implements a modal confirmation dialog that prints badges for a list of visit occasions. ShowMe
' must be called first, because it stores the list and view type in the fields and fills the
' controls. It then runs Localize, LoadBadges and SetDefaultBadge in that order. The Yes button
' saves the remembered options and prints the chosen badge, through either the prebooked path or
' the standard path. It can then also print parking and wifi badges. The checkbox handlers write
' straight into the shared local settings, and SaveRemberLastOptions is what persists them.
Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices
Imports SolveZo.Common
Imports Alnovik.BusinessServices

Public Class ConfirmPrintBadgeUI

    ''' <summary>
    ''' Visits to print, as passed to ShowMe; every print method receives this same list.
    ''' </summary>
    Private _visit As VisitOccasion.List
    ''' <summary>
    ''' Decides in btnYes_Click whether the prebooked path, with its today check, or the standard
    ''' path is used.
    ''' </summary>
    Private _occasionListViewType As OccasionListViewType

    ''' <summary>
    ''' Setting the two checkboxes from the saved options raises their CheckedChanged handlers when
    ''' a value changes. Those handlers show or hide the print-setting panel and write the same
    ''' values back. LoadBadges must run before SetDefaultBadge so the combo has items to select.
    ''' </summary>
    Public Sub ShowMe(ByVal owner As IWin32Window, ByVal selectedList As VisitOccasion.List, ByVal type As OccasionListViewType, ByVal sender As Object)
        _visit = selectedList
        _occasionListViewType = type
        chkPrinterSetting.Checked = ManagerApplication.Singleton.LocalSettings.RemeberLastOptions.ConfirmPrintUsePrintoutOptionVisible
        chkRememberSetting.Checked = ManagerApplication.Singleton.LocalSettings.RemeberLastOptions.UseRemeberLastOptionConfirmPrintBadge
        Localize()
        LoadBadges()
        SetDefaultBadge()
        ShowDialog()
    End Sub

    Public Sub Localize()
        Dim strings As ManagerStringTable = ManagerApplication.Singleton.Resources.Strings
        lblInfoTextHeader.Text = strings.ConfirmPrintBadgeDialog_lblInfoTextHeader
        lblInfo.Text = strings.ConfirmPrintBadgeDialog_lblInfo
        chkPrinterSetting.Text = strings.ConfirmPrintBadgeDialog_chkPrinterSetting
        chkRememberSetting.Text = strings.ConfirmPrintBadgeDialog_chkRememberSetting
        chkPrintParkingBadge.Text = strings.ConfirmPrintBadgeDialog_chkPrintParkingBadge
        chkPrintwifiBadge.Text = strings.VisitInfoUI_chkPrintWifiBadge

        ' The wifi checkbox is enabled and pre-checked only when the badge exists, prints at
        ' registration, has a printer and has wifi controls. Every other case disables and
        ' unchecks it, so btnYes_Click skips the wifi print.
        Dim wifiBadge As Badge = BadgeHandler.GetWifiBadge(ManagerApplication.Singleton.GlobalSettings, "")
        If Not wifiBadge Is Nothing Then
            If BadgeHandler.IsPrintAtRegistration(ManagerApplication.Singleton.LocalSettings, wifiBadge.ID) AndAlso BadgeHandler.HasPrinter(ManagerApplication.Singleton.LocalSettings, wifiBadge.ID) Then
                If BadgeHandler.HasWifiControls(wifiBadge) Then
                    chkPrintwifiBadge.Enabled = True
                    chkPrintwifiBadge.Checked = True
                Else
                    chkPrintwifiBadge.Enabled = False
                    chkPrintwifiBadge.Checked = False
                End If
            Else
                chkPrintwifiBadge.Enabled = False
                chkPrintwifiBadge.Checked = False
            End If
        Else
            chkPrintwifiBadge.Enabled = False
            chkPrintwifiBadge.Checked = False
        End If

        ' Uses the same four-condition rule as the wifi checkbox, with the visible parking
        ' controls as the last test.
        Dim parkBadge As Badge = BadgeHandler.GetParkingBadge(ManagerApplication.Singleton.GlobalSettings, "")

        If Not parkBadge Is Nothing Then
            If BadgeHandler.IsPrintAtRegistration(ManagerApplication.Singleton.LocalSettings, parkBadge.ID) AndAlso BadgeHandler.HasPrinter(ManagerApplication.Singleton.LocalSettings, parkBadge.ID) Then
                If BadgeHandler.HasParkingBadgeControlsVisible(parkBadge) Then
                    chkPrintParkingBadge.Enabled = True
                    chkPrintParkingBadge.Checked = True
                Else
                    chkPrintParkingBadge.Enabled = False
                    chkPrintParkingBadge.Checked = False
                End If
            Else
                chkPrintParkingBadge.Enabled = False
                chkPrintParkingBadge.Checked = False
            End If
        Else
            chkPrintParkingBadge.Enabled = False
            chkPrintParkingBadge.Checked = False
        End If

        btnYes.Text = strings.ButtonYes
        btnNo.Text = strings.ButtonNo
    End Sub

    ''' <summary>
    ''' Updates the in-memory setting at once. Within this class it reaches storage only when Yes
    ''' runs SaveRemberLastOptions, so closing with No leaves it unsaved.
    ''' </summary>
    Private Sub chkPrinterSetting_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkPrinterSetting.CheckedChanged
        pnlPrintSetting.Visible = chkPrinterSetting.Checked
        lblInfo.Visible = chkPrinterSetting.Checked
        ManagerApplication.Singleton.LocalSettings.RemeberLastOptions.ConfirmPrintUsePrintoutOptionVisible = chkPrinterSetting.Checked
    End Sub

    Private Sub chkRememberSetting_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkRememberSetting.CheckedChanged
        ManagerApplication.Singleton.LocalSettings.RemeberLastOptions.UseRemeberLastOptionConfirmPrintBadge = chkRememberSetting.Checked
    End Sub

    ''' <summary>
    ''' The remember flag and last badge ID are recorded only when the badge choice is shown and a
    ''' badge is selected. The save step still runs in every case and stores the whole local
    ''' settings object, including values the checkbox handlers changed.
    ''' </summary>
    Private Sub SaveRemberLastOptions()
        Dim local As SolveZoLocalSettings = ManagerApplication.Singleton.LocalSettings

        If chkPrinterSetting.Checked Then
            If cmbBadge.SelectedItem IsNot Nothing Then
                local.RemeberLastOptions.UseRemeberLastOptionConfirmPrintBadge = chkRememberSetting.Checked
                local.RemeberLastOptions.ConfirmPrintLastUsedBadgeID = DirectCast(cmbBadge.SelectedItem, Badge).ID
            End If
        End If
        Dim bs As New BsLocalSettingsSave(local)
        bs.Execute()
    End Sub

    Private Sub btnYes_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnYes.Click
        ' Options are saved before printing, so they persist even if a print call later fails.
        SaveRemberLastOptions()
        If chkPrinterSetting.Checked Then
            ' With the badge choice shown and no visits, the handler returns without printing.
            ' With the choice hidden, an empty list still goes on to the print calls.
            If Me._visit.Count = 0 Then
                Exit Sub
            Else
                If cmbBadge.SelectedItem IsNot Nothing Then
                    ' Keeps the in-memory last-used ID in step with the combo selection.
                    ManagerApplication.Singleton.LocalSettings.RemeberLastOptions.ConfirmPrintLastUsedBadgeID = DirectCast(cmbBadge.SelectedItem, Badge).ID
                End If
            End If
        End If
        If Me._occasionListViewType = OccasionListViewType.PrebookedOccasion Then
            PrintPrebookedBadge(sender, Me._visit)
        Else
            PrintBadge(sender, Me._visit)
        End If
        ' The parking and wifi badges print after the main badge, and each follows its own
        ' checkbox state as set in Localize.
        If chkPrintParkingBadge.Checked Then
            PrintParkingBadge(sender, Me._visit)
        End If
        If chkPrintwifiBadge.Checked Then
            PrintWifiBadge(sender, Me._visit)
        End If
    End Sub

    Private Sub btnNo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnNo.Click
        Me.DialogResult = Windows.Forms.DialogResult.No
        Me.Close()
    End Sub

    ''' <summary>
    ''' Only badges that are visible, active and have a printer are offered. The first one is
    ''' preselected, and SetDefaultBadge may then replace that choice.
    ''' </summary>
    Private Sub LoadBadges()
        'Clear combobox 
        cmbBadge.Items.Clear()

        With ManagerApplication.Singleton
            'get all the badges
            'only add visible and active badges which have a printer selected
            For Each badge As Badge In .GlobalSettings.BadgeList
                If badge.IsVisible AndAlso badge.IsActive AndAlso BadgeHandler.HasPrinter(.LocalSettings, badge.ID) Then
                    ' These assignments change the TemplateName of the shared badge objects in
                    ' GlobalSettings.BadgeList, not copies. A badge whose InternalName holds one
                    ' of the marker names shows the localized title.
                    If badge.InternalName.Contains("__standard_badge_name") Then badge.TemplateName = .Resources.Strings.BadgePrintSettingsUI_StandardPrintBadge
                    If badge.InternalName.Contains("__parking_badge_name") Then badge.TemplateName = .Resources.Strings.BadgePrintSettingsUI_ParkingPrintBadge
                    If badge.InternalName.Contains("__wifi_badge_name") Then badge.TemplateName = .Resources.Strings.BadgePrintSettingsUI_WifiPrintBadge
                    cmbBadge.Items.Add(badge)
                End If
            Next
        End With

        If cmbBadge.Items.Count <> 0 Then
            cmbBadge.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' With the badge choice shown, the selected badge's ID is looked up; otherwise the standard
    ''' marker name is used. If that badge has a printer, the whole list is printed in one command.
    ''' Each visit is then flagged as printed and saved through its own ServiceSession.
    ''' </summary>
    Private Sub PrintBadge(ByVal sender As Object, ByVal selectedList As VisitOccasion.List)
        Dim b As Badge
        If chkPrinterSetting.Checked AndAlso cmbBadge.SelectedItem IsNot Nothing Then
            b = BadgeHandler.GetStandardBadge(ManagerApplication.Singleton.GlobalSettings, ManagerApplication.Singleton.LocalSettings, DirectCast(cmbBadge.SelectedItem, Badge).ID)
        Else
            b = BadgeHandler.GetStandardBadge(ManagerApplication.Singleton.GlobalSettings, ManagerApplication.Singleton.LocalSettings, "__standard_badge_name")
        End If
        If BadgeHandler.HasPrinter(ManagerApplication.Singleton.LocalSettings, b.ID) Then
            ManagerApplication.Singleton.Commands.PrintBadge.Execute(sender, selectedList, b, True)
            For Each v As VisitOccasion In selectedList
                v.IsBadgePrinted = True
                Dim bs As New BsOccasionSave(v, False)
                Dim ss As New ServiceSession
                ss.ExecuteService(bs)
            Next
        Else
            ' When there is no printer, the visits are not flagged and the user gets the
            ' no-printer message.
            ManagerApplication.Singleton.Resources.ShowMessage(ManagerApplication.Singleton.Resources.Strings.NoPrinterText, ManagerApplication.Singleton.Resources.Strings.NoPrinterTextHeader)
        End If
    End Sub

    ''' <summary>
    ''' For example, with three visits where one is booked for tomorrow, allToday becomes False and
    ''' PrintPrebookedUI asks for confirmation. If the user declines, nothing is printed or saved.
    ''' </summary>
    Private Sub PrintPrebookedBadge(ByVal sender As Object, ByVal voList As VisitOccasion.List)
        Dim allToday As Boolean = True
        'Check whether all visits are booked for today
        For Each vo As VisitOccasion In voList
            If vo.PrebookedTime.IsToday = False Then
                allToday = False
            End If
        Next
        Dim printNow As Boolean = True
        'If some visit is not for today, the user has to confirm the print out
        If allToday = False Then
            Dim print As New PrintPrebookedUI
            If print.ShowDialog(Me, voList, sender) = False Then
                printNow = False
            End If
        End If
        ' printNow stays True whenever allToday is True, so printing depends only on the
        ' confirmation result.
        If allToday Or printNow Then
            Dim b As Badge
            If chkPrinterSetting.Checked AndAlso cmbBadge.SelectedItem IsNot Nothing Then
                b = BadgeHandler.GetStandardBadge(ManagerApplication.Singleton.GlobalSettings, ManagerApplication.Singleton.LocalSettings, DirectCast(cmbBadge.SelectedItem, Badge).ID)
            Else
                b = BadgeHandler.GetStandardBadge(ManagerApplication.Singleton.GlobalSettings, ManagerApplication.Singleton.LocalSettings, "__standard_badge_name")

            End If
            ' Unlike PrintBadge, no message is shown when the badge has no printer.
            If BadgeHandler.HasPrinter(ManagerApplication.Singleton.LocalSettings, b.ID) Then
                ManagerApplication.Singleton.Commands.PrintBadge.Execute(sender, voList, b, True)
                For Each v As VisitOccasion In voList
                    v.IsBadgePrinted = True
                    Dim bs As New BsOccasionSave(v, False)
                    Dim ss As New ServiceSession
                    ss.ExecuteService(bs)
                Next
            End If
        End If
       
    End Sub

    ''' <summary>
    ''' Printing needs the parking badge, a printer and at least one visit. Only the first visit is
    ''' checked for parking controls, but the whole list is printed.
    ''' </summary>
    Private Sub PrintParkingBadge(ByVal sender As Object, ByVal selectedList As VisitOccasion.List)

        Dim b As Badge
        b = BadgeHandler.GetParkingBadge(ManagerApplication.Singleton.GlobalSettings, "__parking_badge_name")

        If Not b Is Nothing Then
            If BadgeHandler.HasPrinter(ManagerApplication.Singleton.LocalSettings, b.ID) Then
                If selectedList.Count > 0 AndAlso BadgeHandler.HasParkingBadgeControls(b, selectedList(0)) Then
                    ' Exceptions from the parking print are swallowed so they never reach the user
                    ' or stop the wifi print that follows.
                    Try
                        ManagerApplication.Singleton.Commands.PrintBadge.Execute(sender, selectedList, b, True)
                    Catch ex As Exception
                        'if there is any error when printing the parking badge
                        'it should not be visible to the end user
                    End Try
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' No controls check happens here, because Localize only enables the wifi checkbox when the
    ''' badge has wifi controls. Exceptions are not caught on this path.
    ''' </summary>
    Private Sub PrintWifiBadge(ByVal sender As Object, ByVal selectedList As VisitOccasion.List)

        Dim wifiBadge As Badge
        wifiBadge = BadgeHandler.GetWifiBadge(ManagerApplication.Singleton.GlobalSettings, "__wifi_badge_name")

        If Not wifiBadge Is Nothing Then
            If BadgeHandler.HasPrinter(ManagerApplication.Singleton.LocalSettings, wifiBadge.ID) Then
                ManagerApplication.Singleton.Commands.PrintBadge.Execute(sender, selectedList, wifiBadge, True)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Picks the selection by priority, and the first match exits. The remembered last badge comes
    ''' first when remembering is on, then the local DefaultBadgeID when it is not empty, then the
    ''' first badge marked IsDefault. All three searches scan the full global BadgeList, not only
    ''' the filtered combo items. When nothing matches, the selection made by LoadBadges stays.
    ''' </summary>
    Private Sub SetDefaultBadge()

        If ManagerApplication.Singleton.LocalSettings.RemeberLastOptions.UseRemeberLastOptionConfirmPrintBadge Then
            For Each b As Badge In ManagerApplication.Singleton.GlobalSettings.BadgeList
                If b.ID = ManagerApplication.Singleton.LocalSettings.RemeberLastOptions.ConfirmPrintLastUsedBadgeID Then
                    cmbBadge.SelectedItem = b
                    Exit Sub
                End If
            Next
        End If

        If ManagerApplication.Singleton.LocalSettings.DefaultBadgeID <> String.Empty Then
            For Each b As Badge In ManagerApplication.Singleton.GlobalSettings.BadgeList
                If b.ID = ManagerApplication.Singleton.LocalSettings.DefaultBadgeID Then
                    cmbBadge.SelectedItem = b
                    Exit Sub
                End If
            Next
        End If

        For Each b As Badge In ManagerApplication.Singleton.GlobalSettings.BadgeList
            If b.IsDefault Then
                cmbBadge.SelectedItem = b
                Exit Sub
            End If
        Next

    End Sub

End Class
