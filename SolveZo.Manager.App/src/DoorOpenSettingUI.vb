' Provides a dialog for editing the relay list of a door opener, with each relay having a name,
' IP, optional port and host filters. The constructor copies the incoming relay list into
' _relayipList, which Add and Delete change. Each change rebinds the grid through SetFilterList.
' Test, door-open and host-filter actions act on the grid's selected rows. OK writes the working
' list to the public doorContact field, while Cancel leaves that field alone.
Imports SolveZo.BusinessObjects
Imports Alnovik.ApplicationFramework

Public Class DoorOpenSettingUI
    Implements ILocalizable
    Dim _relayipList As New List(Of SolveZoDoorOpenerWEB.RelayIp)
    Public doorContact As New SolveZoDoorOpenerWEB
    ''' <summary>
    ''' Supplies the user-defined list values checked on delete, so relays still used for door
    ''' signals are not removed.
    ''' </summary>
    Dim _udflistvalue1 As UserDefinedFieldSettings

    Public Sub New(ByVal doorContact As SolveZoDoorOpenerWEB, ByVal udflistvalue1 As UserDefinedFieldSettings)
        InitializeComponent()
        ' Builds a separate list so Add and Delete do not change doorContact.RelayIpList before OK
        ' is pressed.
        Me._relayipList = New List(Of SolveZoDoorOpenerWEB.RelayIp)(doorContact.RelayIpList)
        _udflistvalue1 = udflistvalue1

    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Assigns the working list to the public field, not to the constructor argument.
        doorContact.RelayIpList = _relayipList
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Public Sub Localize() Implements ILocalizable.Localize
        With ManagerApplication.Singleton.Resources.Strings
            lblAddress.Text = .EditHostUI_lblAddress
            Me.Text = .LocalSettingsUI_DoorOpenSettingUI_Text
            lblInfoTextHeader.Text = .LocalSettingsUI_DoorOpenSettingUI_lblInfoTextHeader
            lblHostFilterRelay.Text = .LocalSettingsUI_DoorOpenSettingUI_lblHostFilterRelay
            btnTestConnection.Text = .EditWiFiConnection_cmdTestConnection
            btnIPWork.Text = .LocalSettingsUI_btnDoorOpenedTest
            OK_Button.Text = .ButtonOK
            Cancel_Button.Text = .ButtonCancel
        End With
        ' Runs after the label text is set, so the button sits 5 pixels right of the label's edge
        ' as it stands once localized.
        btnRelayHostFilter.Left = lblHostFilterRelay.Right + 5
    End Sub

    Private Sub DoorOpenSettingUI_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Localize()
        ' Localize runs first, then the grid is bound from the copied list.
        Me.SetFilterList()
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Dim relay As New SolveZoDoorOpenerWEB.RelayIp
        relay.Relayname = txtRelayname.Text
        relay.IP = txtIP.Text
        ' An empty box leaves Port at its default; non-numeric or out-of-range text is not
        ' added.
        If txtPort.Text <> "" Then
            Dim port As Integer
            If Not Integer.TryParse(txtPort.Text, port) Then
                Return
            End If
            relay.Port = port
        End If

        ' Duplicate names or IPs are not checked; the same relay can be added twice.
        _relayipList.Add(relay)

        ' Clearing the boxes raises TextChanged, which disables Add again until a name and IP are
        ' entered.
        txtRelayname.Text = String.Empty
        txtIP.Text = String.Empty
        txtPort.Text = String.Empty
        Me.SetFilterList()
    End Sub
    Private Sub SetFilterList()
        ' Binds a new list on every call, so assigning DataSource always gets a new reference and
        ' the grid rebinds to the current contents.
        Dim relayipList As New List(Of SolveZoDoorOpenerWEB.RelayIp)
        relayipList.AddRange(_relayipList)

        Me.dgvRelayIpList.AutoGenerateColumns = False
        Me.dgvRelayIpList.DataSource = relayipList

        ' The grid panel is hidden whenever the list is empty, for example after the last relay is
        ' deleted.
        Me.pnlRelayIpList.Visible = (_relayipList.Count > 0)

        ' Fills the designer's columns by name from each bound RelayIp, since AutoGenerateColumns
        ' is off.
        For Each dr As DataGridViewRow In dgvRelayIpList.Rows
            Dim relayEntry As SolveZoDoorOpenerWEB.RelayIp = dr.DataBoundItem

            dr.Cells(ColRelayname.Name).Value = relayEntry.Relayname
            dr.Cells(ColIp.Name).Value = relayEntry.IP
            dr.Cells(ColPort.Name).Value = relayEntry.Port
        Next
        dgvRelayIpList.EndEdit()
        dgvRelayIpList.RefreshEdit()
    End Sub

    Private Sub tsbDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbDelete.Click
        Dim dr As DataGridViewRow
        For Each dr In dgvRelayIpList.SelectedRows
            Dim listValue As UserDefinedListValue
            ' A relay counts as in use when any list value with IsSetSendDoorSignal set names it;
            ' the match is by Relayname only, so another relay with the same name also blocks the
            ' delete.
            For Each listValue In _udflistvalue1.ListField1.List.Values
                If Not listValue Is Nothing Then

                    If listValue.IsSetSendDoorSignal AndAlso listValue.UdfRelayIp.Relayname = CType(dr.DataBoundItem, SolveZoDoorOpenerWEB.RelayIp).Relayname Then
                        ManagerApplication.Singleton.Resources.ShowMessage(ManagerApplication.Singleton.Resources.Strings.LocalSettingsUI_Relaysetting_DeleteWaring, ManagerApplication.Singleton.Resources.Strings.CommonApplication_WarningText)
                        ' Return ends the whole delete: later selected rows are not removed; the
                        ' grid is rebound first.
                        Me.SetFilterList()
                        Return

                    End If
                End If
            Next
            ' Rows removed earlier in this loop stay removed even if a later row stops the delete.
            Me._relayipList.Remove(CType(dr.DataBoundItem, SolveZoDoorOpenerWEB.RelayIp))
        Next
        Me.SetFilterList()
    End Sub

    Private Sub txtRelayname_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRelayname.TextChanged, txtIP.TextChanged
        ' Handles both boxes; Port is optional, so only name and IP are needed to enable Add.
        btnAdd.Enabled = (txtRelayname.Text <> String.Empty AndAlso txtIP.Text <> String.Empty)
    End Sub

    Private Sub btnTestConnection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTestConnection.Click
        Me.Cursor = Cursors.WaitCursor
        Dim doorOpener As New SolveZoDoorOpenerWEB
        Dim relay As New SolveZoDoorOpenerWEB.RelayIp

        Dim dr As DataGridViewRow
        ' Shows one message box per selected row; with nothing selected, no message appears.
        For Each dr In dgvRelayIpList.SelectedRows
            relay = dr.DataBoundItem
            If doorOpener.getWebrelayListState(relay) Then
                MessageBox.Show("Connected")
            Else
                MessageBox.Show("Not Connected")
            End If
        Next

        Me.Cursor = Cursors.Default
    End Sub

    Private Sub btnIPWork_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIPWork.Click
        Me.Cursor = Cursors.WaitCursor

        Dim doorOpener As New SolveZoDoorOpenerWEB
        Dim relay As New SolveZoDoorOpenerWEB.RelayIp

        Dim dr As DataGridViewRow
        For Each dr In dgvRelayIpList.SelectedRows
            relay = dr.DataBoundItem

            ' Sends the open request with the fixed argument "2" for each selected relay.
            doorOpener.sendRequestToOpenDoorList("2", relay)
        Next

        Me.Cursor = Cursors.Default
    End Sub

    Private Sub btnRelayHostFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRelayHostFilter.Click
        Dim dr As DataGridViewRow

        For Each dr In dgvRelayIpList.SelectedRows
            Dim doorOpener As New SolveZoDoorOpenerWEB
            Dim relay As New SolveZoDoorOpenerWEB.RelayIp
            relay = dr.DataBoundItem
            Using f As New HostFilterConditionUI(relay.HostFilterList, "relay")

                ' On OK the relay's existing filter list is cleared and refilled in place; Cancel
                ' keeps its previous filters.
                If f.ShowDialog(Me) = DialogResult.OK Then
                    relay.HostFilterList.Clear()
                    relay.HostFilterList.AddRange(f.HostFilterList)
                End If
            End Using
        Next
    End Sub

End Class
