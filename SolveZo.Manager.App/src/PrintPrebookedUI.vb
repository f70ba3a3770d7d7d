' Modal dialog in which the user confirms on-hold visits, either keeping each visit's booked time
' or giving a new visit date, time and validity end. ShowDialog stores the list and sender,
' localizes, formats the pickers and applies validity defaults before showing the form. On OK it
' calls UpdateVO, which rewrites the visits' times and runs the prebooked command only when the
' new-time option is chosen. The _init flag stops visit-date changes from being handled while
' setup runs. The event handlers keep panels enabled per option and keep validity minimums
' consistent.
Imports Alnovik.ApplicationFramework
Imports SolveZo.BusinessObjects
Imports SolveZo.Common

Public Class PrintPrebookedUI
    Implements ILocalizable

    Private _voList As VisitOccasion.List = Nothing
    Private _sender As Object = Nothing
    ''' <summary>
    ''' True while ShowDialog configures the controls, so that dpVisitDate_ValueChanged ignores
    ''' value changes raised by that setup.
    ''' </summary>
    Private _init As Boolean = True
    ''' <summary>
    ''' Constructor
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub


    ''' <summary>
    ''' Localize
    ''' </summary>
    Public Sub Localize() Implements Alnovik.ApplicationFramework.ILocalizable.Localize
        With ManagerApplication.Singleton.Resources.Strings
            Me.lblInfoTextHeader.Text = .PrintBadgeOnHold_UserConfirmHeader
            Me.radUseDefaultTime.Text = .PrintPrebookedUI_radUseDefaultTime
            Me.radUseNewTime.Text = .PrintPrebookedUI_radUseNewTime
            Me.lblVisitDate.Text = .SignInUI_lblVisitDate
            Me.chkMaxEndDate.Text = .SignInUI_chkMaxEndDate
            Me.lblValidity.Text = .SignInUI_lblValidity
            Me.lblInfo.Text = .PrintBadgeOnHold_UserConfirmSingle
        End With
    End Sub

    ''' <summary>
    ''' Shows the ShowDialog
    ''' </summary>
    ''' <param name="owner">Form</param>
    ''' <param name="voList">List of VisitOccasion</param>
    ''' <param name="sender">Sender</param>
    ''' <returns>Returns true if dialog was approved, else false.</returns>
    Public Overloads Function ShowDialog(ByVal owner As IWin32Window, _
                                   ByVal voList As VisitOccasion.List, _
                                   ByVal sender As Object) As Boolean
        ' Reset on each call, since the same form instance can be shown again after _init was
        ' cleared.
        _init = True
        Me._voList = voList
        Me._sender = sender
        Me.Localize()
        ' === sync control values
        Me.SyncControl()

        ' set format for date and time controls
        Me.dpVisitDate.Format = DateTimePickerFormat.Custom
        Me.dpVisitDate.CustomFormat = "yyyy-MM-dd"
        Me.dtpNewTime.Format = DateTimePickerFormat.Custom
        Me.dtpNewTime.CustomFormat = "HH:mm"
        'check if we only prebook for today and above.
        dpVisitDate.MinDate = DateTime.Today

        Me.dtpValidDate.Format = DateTimePickerFormat.Custom
        Me.dtpValidDate.CustomFormat = "yyyy-MM-dd"
        Me.dtpValidTime.Format = DateTimePickerFormat.Custom
        Me.dtpValidTime.CustomFormat = "HH:mm"
        ' The validity date cannot be earlier than today.
        Me.dtpValidDate.MinDate = Date.Now.Date

        ' The validity pickers are shown only when manual log-out is forced, which is also the
        ' only case where UpdateVO reads them.
        Me.pnlValidtime.Visible = ManagerApplication.Singleton.GlobalSettings.ForceManualLogOut
        Me.chkMaxEndDate.Visible = ManagerApplication.Singleton.GlobalSettings.IsDefaultMaxEndDate
        ValidDateManager.ApplyVaildDate(ManagerApplication.Singleton.GlobalSettings, Me.dtpValidDate, Me.dtpValidTime)

        _init = False
        ' Returns True for any OK result, even when the default-time option leaves UpdateVO doing
        ' nothing.
        If Me.ShowDialog(owner) = DialogResult.OK Then

            ' Update vo list
            UpdateVO()
            Return True
        End If
        Return False


    End Function

    ''' <summary>
    ''' Update VisityOccasion
    ''' </summary>
    Private Sub UpdateVO()

        ' With the default-time option nothing is changed and no command is executed.
        If radUseNewTime.Checked Then
            ' Update selected VOs with new PrebookedTime
            Dim newPrebookedTime As DateTime = ValidDateManager.ConcatDateTime(Me.dpVisitDate.Value, Me.dtpNewTime.Value.TimeOfDay)
            Dim newValidToTime As DateTime = ValidDateManager.ConcatDateTime(Me.dtpValidDate.Value, Me.dtpValidTime.Value.TimeOfDay)
            For Each vo As VisitOccasion In _voList
                Dim validToTime As DateTime
                vo.PrebookedTime.Value = newPrebookedTime
                If ManagerApplication.Singleton.GlobalSettings.ForceManualLogOut Then
                    If chkMaxEndDate.Checked Then
                        ' The setting is used as a count of years, so a 09:00 visit with a setting
                        ' of 2 is valid until 09:00 two years later.
                        vo.ValidToTime.Value = newPrebookedTime.AddYears(ManagerApplication.Singleton.GlobalSettings.DefaultMaxEndDate)
                    Else
                        vo.ValidToTime.Value = newValidToTime
                    End If
                Else
                    ' Builds the last minute of the visit day: a 14:30 visit gives midnight of the
                    ' next day, then 23:59 of the visit day.
                    validToTime = newPrebookedTime.Date.AddDays(1)
                    validToTime = validToTime.Date.AddMinutes(-1)
                    vo.ValidToTime.Value = validToTime
                End If
            Next
            ' The command runs once for the whole list, after every visit has been updated.
            ManagerApplication.Singleton.Commands.PrebookedCommand.Execute(_sender, _voList, VisitOccasion.SourceType.OnHold)

        End If

    End Sub

    ''' <summary>
    ''' Sync-control values and enable disable
    ''' </summary>
    Private Sub SyncControl()
        ' Both panels follow the new-time option, so date and validity input is only editable when
        ' it will be used.
        Me.pnlValidtime.Enabled = radUseNewTime.Checked
        Me.pnlVisitDate.Enabled = radUseNewTime.Checked
    End Sub

#Region "UI events"

    ''' <summary>
    ''' Handles both options, since checking one option unchecks the other.
    ''' </summary>
    Private Sub radUseNewTime_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radUseDefaultTime.CheckedChanged, radUseNewTime.CheckedChanged
        Me.SyncControl()
    End Sub

    Private Sub chkMaxEndDate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMaxEndDate.CheckedChanged
        ' A max end date replaces the chosen validity, so the validity pickers are disabled while
        ' it is checked.
        Me.dtpValidDate.Enabled = Not chkMaxEndDate.Checked
        Me.dtpValidTime.Enabled = Not chkMaxEndDate.Checked
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        ' Setting DialogResult closes the modal form, so ShowDialog then returns OK.
        MyBase.DialogResult = DialogResult.OK
    End Sub

    Private Sub dpVisitDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dpVisitDate.ValueChanged
        If _init Then
            Exit Sub
        End If
        ' Validity may not start before the visit. ApplyValidDate then copies the visit date and
        ' time into the validity pickers.
        Me.dtpValidDate.MinDate = dpVisitDate.Value
        Me.ApplyValidDate()
    End Sub

    Public Sub ApplyValidDate()
        ' Any exception from the picker assignments is caught and ignored.
        Try
            dtpValidDate.Value = dpVisitDate.Value
            dtpValidTime.Value = dtpNewTime.Value
            ValidDateManager.ApplyVaildDate(ManagerApplication.Singleton.GlobalSettings, dtpValidDate, dtpValidTime)

        Catch ex As Exception

        End Try
    End Sub
    Private Sub dtpValidDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpValidDate.ValueChanged
        Try
            ' A date-only value is compared with the current time, so today never counts as later.
            ' Future dates free the time picker down to the lowest date the picker supports.
            If dtpValidDate.Value.Date > DateTime.Now Then
                dtpValidTime.MinDate = DateTime.Parse("1753-01-01")
            Else
                dtpValidTime.MinDate = DateTime.Now
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub dtpValidTime_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpValidTime.ValueChanged
        Try
            ' Keeps the same minimum rule when the time changes: only today's date limits the time
            ' to now.
            If dtpValidDate.Value.Date = DateTime.Today.Date Then
                dtpValidTime.MinDate = DateTime.Now
            Else
                dtpValidTime.MinDate = DateTime.Parse("1753-01-01")
            End If
        Catch ex As Exception

        End Try
    End Sub

#End Region
End Class
