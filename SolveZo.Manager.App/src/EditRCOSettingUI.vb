' A modal dialog that edits the connection values and unit selection held in a local settings
' object. ShowDialog saves the current values, fills the controls and calls TryConnect. TryConnect
' copies the text boxes into the settings, asks an RcoHandler for units and rebuilds the checked
' list from the saved selection. On OK the control values and checked units are written back;
' otherwise the saved values are restored. The connect button repeats TryConnect and then
' test-opens a SqlConnection built from the same values.
Option Explicit On
Option Strict On
Imports SolveZo.BusinessObjects
Imports System.Data.SqlClient
Imports Alnovik.BusinessServices

''' <summary>
''' Edits the RCOSettings of the SolveZoLocalSettings passed to ShowDialog.
''' </summary>
Public Class EditRCOSettingUI
    Implements Alnovik.ApplicationFramework.ILocalizable

    Private _manger As BewatorHandler
    ''' <summary>
    ''' Set by ShowDialog before anything else runs; UpdateInformation, UpdateCheckedList and
    ''' TryConnect all read it, so none of them may run earlier.
    ''' </summary>
    Private _localSettings As SolveZoLocalSettings

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Setting DialogResult closes the modal form and makes the base ShowDialog return OK,
        ' which starts the write-back.
        DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Public Sub Localize() Implements Alnovik.ApplicationFramework.ILocalizable.Localize
        With ManagerApplication.Singleton.Resources.Strings
            btnOK.Text = .ButtonOK
            btnCancel.Text = .ButtonCancel

        End With

    End Sub
    ''' <summary>
    ''' Changes the passed settings in place and returns True only when the dialog closed with OK.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal owner As System.Windows.Forms.IWin32Window, ByVal localSettings As SolveZoLocalSettings) As Boolean
        Localize()
        _localSettings = localSettings
        ' TryConnect writes into the settings while the dialog is open, so the values are kept
        ' here and put back unless the dialog closes with OK.
        Dim oldServerName As String = localSettings.RCOSettings.ServerName
        Dim oldDatabaseName As String = localSettings.RCOSettings.DatabaseName
        Dim oldUserID As String = localSettings.RCOSettings.UserID
        Dim oldPassword As String = localSettings.RCOSettings.Password
        Dim oldIsEnable As Boolean = localSettings.RCOSettings.IsEnable
        Dim oldIsEnableLog As Boolean = localSettings.RCOSettings.IsEnableLog
        ' The list is copied because UpdateCheckedList, called from TryConnect, clears and refills
        ' this same list object.
        Dim oldUnits As New List(Of RCOUnit)(localSettings.RCOSettings.InOrOutUnitList)
        ' set control
        Me.chkEnable.Checked = localSettings.RCOSettings.IsEnable
        Me.txtServerName.Text = localSettings.RCOSettings.ServerName
        Me.txtDatabase.Text = localSettings.RCOSettings.DatabaseName
        Me.txtUsername.Text = localSettings.RCOSettings.UserID
        Me.txtPassword.Text = localSettings.RCOSettings.Password
        Me.chkEnableLog.Checked = localSettings.RCOSettings.IsEnableLog
        ' Called directly because assigning Checked above raises CheckedChanged only when the
        ' value actually changes.
        SyncControl(localSettings.RCOSettings.IsEnable)
        ' Fills the unit list at once, but this also writes the control values into the settings,
        ' which the Else branch undoes.
        TryConnect()

        If MyBase.ShowDialog(owner) = Windows.Forms.DialogResult.OK Then
            UpdateInformation()
            ' Unchecked units are dropped here, so the saved list holds only what was checked when
            ' OK was pressed.
            UpdateCheckedList()
            Return True
        Else
            With localSettings.RCOSettings
                .ServerName = oldServerName
                .DatabaseName = oldDatabaseName
                .UserID = oldUserID
                .Password = oldPassword
                .IsEnable = oldIsEnable
                .IsEnableLog = oldIsEnableLog
                ' Clear and AddRange keep the list instance the caller holds rather than replacing
                ' it.
                .InOrOutUnitList.Clear()
                .InOrOutUnitList.AddRange(oldUnits)
            End With
            Return False
        End If
    End Function
    Private Sub UpdateInformation()
        With _localSettings.RCOSettings
            .ServerName = Me.txtServerName.Text
            .DatabaseName = Me.txtDatabase.Text
            .UserID = Me.txtUsername.Text
            .Password = Me.txtPassword.Text
            .IsEnable = Me.chkEnable.Checked
            .IsEnableLog = Me.chkEnableLog.Checked
        End With

    End Sub
    ''' <summary>
    ''' เป็นการ Update ค่าที่เลือกจาก form ให้เป็น checked จริง
    ''' ก่อนออกมาจริง 
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub UpdateCheckedList()
        ' Each kept unit gets IsChecked True, so an empty selection leaves an empty list.
        _localSettings.RCOSettings.InOrOutUnitList.Clear()
        For Each unit As RCOUnit In Me.chListBoxUnit.CheckedItems
            unit.IsChecked = True
            _localSettings.RCOSettings.InOrOutUnitList.Add(unit)
        Next

    End Sub
    Private Sub TryConnect()
        ' The handler is built from the settings, so they must hold the current text box values
        ' first.
        UpdateInformation()
        Dim handler As New RcoHandler(_localSettings)
        Dim unitAllFromDatabase As RCOUnitsList = handler.GetUnits

        '---dictionary เพื่อเช็ค Item
        Dim unitDictFromDatabase As RCOUnitsDictionary = RCOUnitsDictionary.CastToDictinonary(_localSettings.RCOSettings.InOrOutUnitList)
        ' Clearing first makes each connect attempt replace the items instead of appending
        ' duplicates.
        Me.chListBoxUnit.Items.Clear()
        For Each unit As RCOUnit In unitAllFromDatabase
            Dim unitTemp As New RCOUnit
            ' A saved unit with the same PkUnitNumber overrides the handler's flag; for example,
            ' saved unit 5 with IsChecked True shows handler unit 5 as checked.
            If unitDictFromDatabase.TryGetValue(unit.PkUnitNumber, unitTemp) Then
                unit.IsChecked = unitTemp.IsChecked
            End If
            Me.chListBoxUnit.Items.Add(unit, unit.IsChecked)

        Next

        ' Only handler units are in the list box, so saved units the handler no longer returns
        ' drop out of the selection.
        UpdateCheckedList()

    End Sub
    Private Sub btnConnect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnConnect.Click

        TryConnect()

        ' The test connection uses the same four values with SQL authentication, apart from
        ' RcoHandler.
        Dim sqlConn As SqlConnectionStringBuilder = New SqlConnectionStringBuilder
        With Me._localSettings.RCOSettings

            sqlConn.DataSource = .ServerName
            sqlConn.UserID = .UserID
            sqlConn.Password = .Password
            sqlConn.InitialCatalog = .DatabaseName
        End With

        Try
            Dim conn As SqlConnection = New SqlConnection(sqlConn.ConnectionString)
            conn.Open()
            ManagerApplication.Singleton.Resources.ShowMessage(ManagerApplication.Singleton.Resources.Strings.LocalSettingsUI_RCOsetting_TestConncetionSuccess, "RCO")
            ' Close is reached only when Open succeeded; a failure jumps to the warning and the
            ' event log entry.
            conn.Close()
        Catch ex As Exception
            ManagerApplication.Singleton.Resources.ShowMessage(ManagerApplication.Singleton.Resources.Strings.LocalSettingsUI_RCOsetting_TestConncetionWaring, ManagerApplication.Singleton.Resources.Strings.CommonApplication_WarningText)
            LogEvent.AddEventLog("RcoHandler:GetDataTable", ex.Message, "SolveZo", EventLogEntryType.Error, 0)
        End Try

    End Sub

    Private Sub chkEnable_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEnable.CheckedChanged
        If chkEnable.Checked Then
            SyncControl(True)
        Else
            SyncControl(False)
        End If
    End Sub
    ''' <summary>
    ''' When disabled, the enable checkbox, OK and Cancel stay usable, and the stored values are
    ''' left unchanged.
    ''' </summary>
    Private Sub SyncControl(ByVal enable As Boolean)
        Me.chListBoxUnit.Enabled = enable
        Me.chkEnableLog.Enabled = enable
        Me.txtDatabase.Enabled = enable
        Me.txtPassword.Enabled = enable
        Me.txtServerName.Enabled = enable
        Me.txtUsername.Enabled = enable
        Me.btnConnect.Enabled = enable
    End Sub

End Class
