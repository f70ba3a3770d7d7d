' Asks how a set of visit occasions should end, then applies the choice to them. ShowDialog
' localizes the form, lays it out according to the ForceManualLogOut setting, and shows it
' modally. After OK, it either leaves the occasions unchanged, writes one chosen end time into
' each occasion's ValidToTime, or runs the DeleteOnHoldOccasion command on the whole list. The
' CheckedChanged handlers keep the date and time pickers enabled only while they can affect the
' result.
Imports SolveZo.BusinessObjects
Imports SolveZo.Common

Public Class SelectValidToTimeUI

    Private Overloads Sub Localize()
        Dim strings As ManagerStringTable = ManagerApplication.Singleton.Resources.Strings
        lblInfoTextHeader.Text = strings.SelectValidToTimeUI_lblInfoTextHeader
        lblInfoText.Text = strings.SelectValidToTimeUI_lblInfoText
        radCheckInDate.Text = strings.SelectValidToTimeUI_radCheckInDate
        radOtherDate.Text = strings.SelectValidToTimeUI_radOtherDate
        radRemoveVisitor.Text = strings.SelectValidToTimeUI_radRemoveVisitor
        btnAccept.Text = strings.ButtonOK
        btnCancel.Text = strings.ButtonCancel
        chkMaxEndDate.Text = strings.SignInUI_chkMaxEndDate
    End Sub
    ''' <summary>
    ''' Returns True only when the occasions are kept, changed or unchanged; returns False after a
    ''' deletion or when the dialog is not accepted.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal voList As VisitOccasion.List) As Boolean
        Localize()

        ' When manual logout is forced, the check-in option is hidden, the other-date option takes
        ' its place and starts selected, and today is the earliest date that can be picked.
        If ManagerApplication.Singleton.GlobalSettings.ForceManualLogOut = True Then
            radCheckInDate.Visible = False
            radOtherDate.Visible = True
            dtpOtherDate.MinDate = Date.Today
            radOtherDate.Location = radCheckInDate.Location
            dtpOtherDate.Top = radOtherDate.Bottom + 10
            dtpOtherTime.Top = radOtherDate.Bottom + 10
            radOtherDate.Checked = True
            chkMaxEndDate.Visible = ManagerApplication.Singleton.GlobalSettings.IsDefaultMaxEndDate
            chkMaxEndDate.Top = radOtherDate.Bottom - 10

            ValidDateManager.ApplyVaildDate(ManagerApplication.Singleton.GlobalSettings, dtpOtherDate, dtpOtherTime)
            ' Runs after ApplyVaildDate, so the remove option sits 20 pixels below the date
            ' picker.
            radRemoveVisitor.Top = dtpOtherDate.Bottom + 20
        Else
            radCheckInDate.Visible = True
            radCheckInDate.Checked = True

            radOtherDate.Visible = False
            chkMaxEndDate.Visible = False
            dtpOtherDate.Visible = False
            dtpOtherTime.Visible = False
            radRemoveVisitor.Top = radCheckInDate.Bottom + 20
        End If

        ' A result other than OK falls through to the final Return False and leaves voList
        ' untouched.
        If MyBase.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Select Case True
                Case radCheckInDate.Checked ' Set the valid date to end of the day
                    ' Don't need to do anything
                    Return True
                Case radOtherDate.Checked
                    Dim validDate As DateTime
                    If chkMaxEndDate.Checked Then
                        ' The time picker is ignored here: with DefaultMaxEndDate 5, the end is
                        ' today at midnight plus five years.
                        validDate = Date.Today.AddYears(ManagerApplication.Singleton.GlobalSettings.DefaultMaxEndDate)
                    Else
                        ' The day comes from the date picker and the time of day from the time
                        ' picker.
                        validDate = ValidDateManager.ConcatDateTime(dtpOtherDate.Value, dtpOtherTime.Value.TimeOfDay)
                    End If
                    ' The same value goes to each occasion; an empty list changes nothing but
                    ' still returns True.
                    For Each vo As VisitOccasion In voList
                        vo.ValidToTime.Value = validDate
                    Next
                    Return True
                Case radRemoveVisitor.Checked
                    ManagerApplication.Singleton.Commands.DeleteOnHoldOccasion.Execute(Me, voList)
                    Return False
            End Select
        End If
        Return False
    End Function

    Private Sub radOtherDate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radOtherDate.CheckedChanged
        SynchControls()
    End Sub

    Private Sub radToday_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radRemoveVisitor.CheckedChanged
        SynchControls()
    End Sub

    Private Sub radCheckInDate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radCheckInDate.CheckedChanged
        SynchControls()
    End Sub

    ''' <summary>
    ''' Sets Enabled from the radio state and chkMaxEndDate. chkMaxEndDate's handler writes the same
    ''' properties.
    ''' </summary>
    Private Sub SynchControls()
        ' Example: other date selected and max end date unchecked gives enabled pickers; any other
        ' combination disables them.
        dtpOtherDate.Enabled = radOtherDate.Checked AndAlso Not chkMaxEndDate.Checked
        dtpOtherTime.Enabled = radOtherDate.Checked AndAlso Not chkMaxEndDate.Checked
    End Sub

    ''' <summary>
    ''' Only the checkbox state is read here; the radio selection is not.
    ''' </summary>
    Private Sub chkMaxEndDate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMaxEndDate.CheckedChanged
        dtpOtherDate.Enabled = Not chkMaxEndDate.Checked
        dtpOtherTime.Enabled = Not chkMaxEndDate.Checked
    End Sub

    Private Sub SelectValidToTimeUI_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Enter moves focus forward to the next tab-stop control, nested ones included, without
        ' wrapping past the last.
        If e.KeyCode = Keys.Enter Then
            SelectNextControl(ActiveControl, True, True, True, False)
        End If
    End Sub

End Class
