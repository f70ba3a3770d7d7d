' A modal dialog that edits the BewatorSettings part of a SolveZoLocalSettings object. ShowDialog
' copies the stored flags into check boxes and, when the application reports the feature
' activated, keeps the settings, creates a BewatorHandler, shows the server fields and tries to
' connect. A successful connection fills the organization and state lists, and the stored values
' are then selected. Choosing an organization reloads departments and person types for it. On OK
' the selections, flags and connection fields are written back into the same settings object.
Imports Alnovik.ApplicationFramework
Imports SolveZo.BusinessObjects
Imports SolveZo.Common
Imports SolveZo.BusinessServices
Imports OmnisAPI

Public Class EditBewatorSettingUI
    Implements ILocalizable

    ''' <summary>
    ''' Created only in ShowDialog when the feature is activated; Connect and the Fill methods call
    ''' it, so they must not run before that.
    ''' </summary>
    Private _manger As BewatorHandler
    ''' <summary>
    ''' Stays Nothing when the feature is not activated, and ShowDialog uses that to skip writing
    ''' anything back after the dialog closes.
    ''' </summary>
    Private _localSettings As SolveZoLocalSettings

    Public Sub New()
        Me.InitializeComponent()
    End Sub

    ''' <summary>
    ''' Setting DialogResult closes the modal form, and that OK result is what makes the ShowDialog
    ''' overload return True.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub
    Public Sub Localize() Implements ILocalizable.Localize
        Dim strings As ManagerStringTable = ManagerApplication.Singleton.Resources.Strings

        Me.btnOK.Text = strings.ButtonOK
        Me.btnCancel.Text = strings.ButtonCancel

        strings = Nothing
    End Sub

    ''' <summary>
    ''' Returns True only when the user closed the form with OK.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal owner As System.Windows.Forms.IWin32Window, _
                                         ByVal localSettings As SolveZoLocalSettings) As Boolean
        Localize()

        Me.chkEnableBewator.Enabled = ManagerApplication.Singleton.IsBewatorActivated
        Me.chkEnableBewator.Checked = localSettings.BewatorSettings.IsEnable
        Me.chkCreatCode.Checked = localSettings.BewatorSettings.IsCreateCode
        Me.chkUseRFIDReader.Checked = localSettings.BewatorSettings.IsRFIDReaderEnable

        SyncControls(localSettings.BewatorSettings.IsEnable AndAlso Me.chkEnableBewator.Enabled)

        If ManagerApplication.Singleton.IsBewatorActivated Then
            _localSettings = localSettings
            _manger = New BewatorHandler(localSettings)

            ShowConnectionInfo()
            Connect()

            ' TrySetInformation searches the lists that Connect fills, so it is only worth running
            ' after a successful connection.
            If Me._manger.IsConnect Then
                TrySetInformation()
            End If

        End If
        If Me.ShowDialog(owner) = System.Windows.Forms.DialogResult.OK Then
            If _localSettings IsNot Nothing Then
                UpdateInformation()
                SetConnectionInfo()
            End If
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Each list is searched by Id, and the first match is selected; no match leaves that selection
    ''' unchanged. Selecting the organization fires SelectedIndexChanged, which loads that
    ''' organization's departments and person types. The next two loops depend on that. For example,
    ''' a stored Organization found at index 2 loads its departments before the department search
    ''' runs. If no organization matches, those lists stay empty and nothing more is selected.
    ''' </summary>
    Private Sub TrySetInformation()
        Dim settings As SolveZoLocalSettings = _localSettings
        Dim index As Integer = 0
        For Each item As IOmnisOrganization In Me.cmbOrganizations.Items
            If item.Id = settings.BewatorSettings.Organization Then
                Me.cmbOrganizations.SelectedIndex = index
                Exit For
            End If
            index += 1
        Next

        index = 0

        For Each item As IOmnisDepartment In Me.cmbDepartments.Items
            If item.Id = settings.BewatorSettings.Department Then
                Me.cmbDepartments.SelectedIndex = index
                Exit For
            End If
            index += 1
        Next

        index = 0
        For Each item As IOmnisPersonType In Me.cmbPersonnelTypes.Items
            If item.Id = settings.BewatorSettings.PersonType Then
                Me.cmbPersonnelTypes.SelectedIndex = index
                Exit For
            End If
            index += 1
        Next


        ' The fixed indexes match the order in which FillPersonalStates adds the items. A value
        ' not listed here leaves the selection as it is.
        Select Case settings.BewatorSettings.PersonState
            Case PersonState.NotActive
                Me.cmbPersonalState.SelectedIndex = 0
            Case PersonState.Active
                Me.cmbPersonalState.SelectedIndex = 1
            Case PersonState.Blocked
                Me.cmbPersonalState.SelectedIndex = 2
            Case PersonState.Wasted
                Me.cmbPersonalState.SelectedIndex = 3
            Case PersonState.Deleted
                Me.cmbPersonalState.SelectedIndex = 4
        End Select

        Select Case settings.BewatorSettings.PersonStateLogout
            Case PersonState.NotActive
                Me.cmbPersonalStateLogOut.SelectedIndex = 0
            Case PersonState.Active
                Me.cmbPersonalStateLogOut.SelectedIndex = 1
            Case PersonState.Blocked
                Me.cmbPersonalStateLogOut.SelectedIndex = 2
            Case PersonState.Wasted
                Me.cmbPersonalStateLogOut.SelectedIndex = 3
            Case PersonState.Deleted
                Me.cmbPersonalStateLogOut.SelectedIndex = 4
        End Select

        settings = Nothing
    End Sub

    ''' <summary>
    ''' Departments and person types are cleared too, because they belong to an organization and are
    ''' only refilled when one is selected. A Nothing result leaves the organization list empty.
    ''' </summary>
    Private Sub FillOrganizations()
        Me.cmbOrganizations.Items.Clear()
        Me.cmbDepartments.Items.Clear()
        Me.cmbPersonnelTypes.Items.Clear()

        Dim organizations = _manger.GetOrganizations()

        If organizations IsNot Nothing Then
            For Each organization As IOmnisOrganization In organizations
                Me.cmbOrganizations.Items.Add(organization)
            Next
        End If

    End Sub
    ''' <summary>
    ''' Replaces the list with the departments of orgId; a Nothing result leaves it empty.
    ''' </summary>
    Private Sub FillDepartments(ByVal orgId As Integer)
        Me.cmbDepartments.Items.Clear()

        Dim departments = _manger.GetDepartments(orgId)

        If departments IsNot Nothing Then
            For Each department As IOmnisDepartment In departments
                Me.cmbDepartments.Items.Add(department)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Replaces the list with the person types of orgId; a Nothing result leaves it empty.
    ''' </summary>
    Private Sub FillPersonnelTypes(ByVal orgId As Integer)
        Me.cmbPersonnelTypes.Items.Clear()

        Dim personnelTypes = _manger.GetPersonTypes(orgId)

        If personnelTypes IsNot Nothing Then
            For Each personType As IOmnisPersonType In personnelTypes
                Me.cmbPersonnelTypes.Items.Add(personType)
            Next
        End If
    End Sub
    ''' <summary>
    ''' Each item pairs a PersonState with its display text, shown through DisplayMember "Value".
    ''' TrySetInformation relies on this item order.
    ''' </summary>
    Private Sub FillPersonalStates()
        Me.cmbPersonalState.Items.Clear()

        cmbPersonalState.DisplayMember = "Value"
        Me.cmbPersonalState.ValueMember = "Key"
        Me.cmbPersonalState.Items.Add(New KeyValuePair(Of PersonState, String)(PersonState.NotActive, "NotActive"))
        Me.cmbPersonalState.Items.Add(New KeyValuePair(Of PersonState, String)(PersonState.Active, "Active"))
        Me.cmbPersonalState.Items.Add(New KeyValuePair(Of PersonState, String)(PersonState.Blocked, "Blocked"))
        Me.cmbPersonalState.Items.Add(New KeyValuePair(Of PersonState, String)(PersonState.Wasted, "Wasted"))
        Me.cmbPersonalState.Items.Add(New KeyValuePair(Of PersonState, String)(PersonState.Deleted, "Deleted"))

    End Sub

    Private Sub FillPersonalStatesLogout()
        Me.cmbPersonalStateLogOut.Items.Clear()

        cmbPersonalStateLogOut.DisplayMember = "Value"
        Me.cmbPersonalStateLogOut.ValueMember = "Key"
        Me.cmbPersonalStateLogOut.Items.Add(New KeyValuePair(Of PersonState, String)(PersonState.NotActive, "NotActive"))
        Me.cmbPersonalStateLogOut.Items.Add(New KeyValuePair(Of PersonState, String)(PersonState.Active, "Active"))
        Me.cmbPersonalStateLogOut.Items.Add(New KeyValuePair(Of PersonState, String)(PersonState.Blocked, "Blocked"))
        Me.cmbPersonalStateLogOut.Items.Add(New KeyValuePair(Of PersonState, String)(PersonState.Wasted, "Wasted"))
        Me.cmbPersonalStateLogOut.Items.Add(New KeyValuePair(Of PersonState, String)(PersonState.Deleted, "Deleted"))
    End Sub

    ''' <summary>
    ''' Returns the selected person type's Id, or -1 when nothing is selected.
    ''' </summary>
    Private Function GetPersonalType() As Integer

        If Me.cmbPersonnelTypes.SelectedItem IsNot Nothing Then

            Return CType(Me.cmbPersonnelTypes.SelectedItem, OmnisPersonType).Id

        End If
        Return -1

    End Function
    Private Function GetDepartment() As Integer

        If Me.cmbDepartments.SelectedItem IsNot Nothing Then
            Return CType(Me.cmbDepartments.SelectedItem, OmnisDepartment).Id
        End If
        Return -1

    End Function
    Private Function GetOrganization() As Integer

        If Me.cmbOrganizations.SelectedItem IsNot Nothing Then
            Return CType(Me.cmbOrganizations.SelectedItem, OmnisOrganization).Id
        End If
        Return -1
    End Function

    ''' <summary>
    ''' Returns the selected pair's Key converted to Integer, or 0 when nothing is selected.
    ''' </summary>
    Private Function GetPersonalStates() As Integer

        If Me.cmbPersonalState.SelectedItem IsNot Nothing Then
            Return CType(Me.cmbPersonalState.SelectedItem, KeyValuePair(Of PersonState, String)).Key
        End If
        Return 0
    End Function

    Private Function GetPersonalStatesLogout() As Integer

        If Me.cmbPersonalStateLogOut.SelectedItem IsNot Nothing Then
            Return CType(Me.cmbPersonalStateLogOut.SelectedItem, KeyValuePair(Of PersonState, String)).Key
        End If
        Return 0

    End Function

    ''' <summary>
    ''' This is the organization getter that UpdateInformation uses; it returns -1 when nothing is
    ''' selected.
    ''' </summary>
    Private Function GetOrganizations() As Integer

        If Me.cmbOrganizations.SelectedItem IsNot Nothing Then
            Return CType(Me.cmbOrganizations.SelectedItem, OmnisOrganization).Id
        End If
        Return -1
    End Function

    Private Sub ShowInformation()
        FillOrganizations()
        FillPersonalStates()
        FillPersonalStatesLogout()
    End Sub

    ''' <summary>
    ''' The list-based values are written only when the state list has items, which happens only
    ''' after a successful connection. Otherwise the stored organization, department, type and
    ''' states are kept. The three flags are always written.
    ''' </summary>
    Private Sub UpdateInformation()
        With _localSettings.BewatorSettings
            If Me.cmbPersonalState.Items.Count > 0 Then
                .Organization = GetOrganizations()
                .Department = GetDepartment()
                .PersonType = GetPersonalType()
                .PersonState = GetPersonalStates()
                .PersonStateLogout = GetPersonalStatesLogout()
            End If

            .IsEnable = chkEnableBewator.Checked
            .IsCreateCode = chkCreatCode.Checked
            .IsRFIDReaderEnable = chkUseRFIDReader.Checked
        End With
    End Sub

    ''' <summary>
    ''' Copies the stored server address, identifier and port into the text boxes.
    ''' </summary>
    Private Sub ShowConnectionInfo()
        With _localSettings.BewatorSettings
            Me.txtIP.Text = .ServerIP
            Me.txtIdentifier.Text = .ServerIdentifier
            Me.mtxtPort.Text = .ServerPort
        End With
    End Sub
    Private Sub SetConnectionInfo()
        With _localSettings.BewatorSettings
            .ServerIP = Me.txtIP.Text
            .ServerIdentifier = Me.txtIdentifier.Text
            .ServerPort = Me.mtxtPort.Text
        End With
    End Sub

    ''' <summary>
    ''' The edited connection fields go into the settings before reconnecting. They therefore stay
    ''' changed in the settings object even if the dialog is later cancelled.
    ''' </summary>
    Private Sub cmdConnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdConnect.Click
        SetConnectionInfo()
        Connect()

    End Sub

    ''' <summary>
    ''' Whatever text the handler's Connect returns is shown as the status, whether or not it
    ''' connected. The lists are refilled only on success, and stored selections are not reapplied
    ''' here, so after a reconnect the user picks them again.
    ''' </summary>
    Private Sub Connect()
        Dim connectionStatus As String = _manger.Connect()
        If Me._manger.IsConnect Then
            ShowInformation()
        End If
        Me.lblConnectionStatus.Text = connectionStatus
    End Sub

    Private Sub cmbOrganizations_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbOrganizations.SelectedIndexChanged
        SyncFields()
    End Sub

    ''' <summary>
    ''' When nothing is selected the cast yields Nothing and the TypeOf test fails, so the dependent
    ''' lists keep their current contents.
    ''' </summary>
    Private Sub SyncFields()

        Dim organization As OmnisOrganization = CType(cmbOrganizations.SelectedItem, OmnisOrganization)

        If TypeOf (organization) Is OmnisOrganization Then
            Me.FillPersonnelTypes(organization.Id)
            Me.FillDepartments(organization.Id)
        End If
    End Sub

    ''' <summary>
    ''' Covers every editing control except the enable check box itself and the OK and Cancel
    ''' buttons.
    ''' </summary>
    Private Sub SyncControls(ByVal enable As Boolean)
        Me.cmbDepartments.Enabled = enable
        Me.cmbOrganizations.Enabled = enable
        Me.cmbPersonalState.Enabled = enable
        Me.cmbPersonnelTypes.Enabled = enable
        Me.cmbPersonalStateLogOut.Enabled = enable
        Me.txtIdentifier.Enabled = enable
        Me.txtIP.Enabled = enable
        Me.mtxtPort.Enabled = enable
        Me.cmdConnect.Enabled = enable
        Me.chkCreatCode.Enabled = enable
        Me.chkUseRFIDReader.Enabled = enable
    End Sub
    ''' <summary>
    ''' Activation is not checked here; when the feature is not activated, ShowDialog has already
    ''' disabled this check box.
    ''' </summary>
    Private Sub chkEnableBewator_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEnableBewator.CheckedChanged
        SyncControls(Me.chkEnableBewator.Checked)
    End Sub
End Class
