' Provides a settings page with three tabs for users, locations and groups, each showing a list
' control. ShowSettings localizes all three lists and then fills them. After that, each tab change
' reloads only the list on the newly selected tab. A shared Provider field of a generic
' page-provider type is typed to this class.
Imports SolveZo.BusinessServices
Imports SolveZo.BusinessObjects
Imports SolveZo.Common
Public Class UserFunctionUI
    Inherits SettingsPageBase

#Region "Settings"
    Public Shared Provider As New _
    GenericSingletonPageProvider(Of UserFunctionUI)

    ''' <summary>
    ''' Localizing runs before the lists are filled.
    ''' </summary>
    Protected Overrides Sub ShowSettings()
        Me.lstUserPage.Localize()
        Me.lstLocationPage.Localize()
        Me.lstGroupPage.Localize()
        Me.lstUserPage.ShowUserList()
        Me.lstLocationPage.ShowLocationList()
        Me.lstGroupPage.ShowGroupList()
    End Sub

    Protected Overrides Sub LocalizePage(ByVal strings As ManagerStringTable)
        With strings
            Me.hdrTop.InfoHeaderText = .UserFunctionUI_InfoHeaderText
            Me.hdrTop.InfoText = .UserFunctionUI_InfoText
            Me.tbpgUsers.Text = .UserFunctionUI_tbpgUsers
            Me.tbpgLocation.Text = .UserFunctionUI_tbpgLocation
            Me.tbpgGroups.Text = .UserFunctionUI_tbpgGroups
        End With
    End Sub
#End Region

    ''' <summary>
    ''' The selected tab is identified by comparing control names. Any exception from a list load is
    ''' shown as a message box instead of being passed on.
    ''' </summary>
    Private Sub tabUserFunction_SelectedIndexChanged(ByVal sender As Object,
                                                     ByVal e As System.EventArgs) _
    Handles tabUserFunction.SelectedIndexChanged
        Try
            If (tabUserFunction.SelectedTab.Name = tbpgUsers.Name) Then
                Me.Cursor = Cursors.WaitCursor
                Me.lstUserPage.ShowUserList()
                Me.Cursor = Cursors.Default
            End If

            If (tabUserFunction.SelectedTab.Name = tbpgLocation.Name) Then
                Me.Cursor = Cursors.WaitCursor
                Me.lstLocationPage.ShowLocationList()
                Me.Cursor = Cursors.Default
            End If

            If (tabUserFunction.SelectedTab.Name = tbpgGroups.Name) Then
                Me.Cursor = Cursors.WaitCursor
                Me.lstGroupPage.ShowGroupList()
                Me.Cursor = Cursors.Default
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            ' The Finally block restores the cursor even when a load throws partway through, so
            ' the wait cursor does not stay on.
            Me.Cursor = Cursors.Default
        End Try
    End Sub
End Class
